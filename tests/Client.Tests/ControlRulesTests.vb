Imports System.IO
Imports System.Reflection
Imports DevExpress.XtraGrid.Views.Grid
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.RuleProviders
Imports Xunit

''' <summary>GARNELIA-WIN.exe (006): the control rules module (list, wizard, expert mode, commands) against the stand-in's rule engine.</summary>
Public Class ControlRulesTests
    Implements IDisposable

    ''' <summary>Only the seeded rule stays, and the slaves' lamps go off, for the tests that follow.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The cleanup runs only when a main form exists, so a test that never started the client
        ' makes no service calls here. The rule list is read once, and each rule is then deleted
        ' by id.
        If MainModule.gfMain IsNot Nothing Then
            For Each rule In MainModule.gService.Control_GetAllRules().Where(Function(r) r.Name <> "Press1 Störung")
                MainModule.gService.Control_DeleteRule(rule.Id)
            Next
        End If
        ' The client is stopped only after the deletions, which go through MainModule.gService.
        StopClient()
        ' Writing an empty WindowPos value for each of the three rule dialogs means the next test
        ' does not open them where this test left them.
        For Each name In {"ControlRulesForm", "ControlRuleTierSelectForm", "ControlRuleCodeWarningForm"}
            INI.SetValue(Configuration.UserConfigPath, "WindowPos", name, "")
        Next
    End Sub

    ''' <summary>
    ''' Starts the client, shows the main window and clicks the rules menu item. The cast expects
    ''' that click to leave a ControlRulesForm as the active MDI child, and it throws if another
    ''' form type is active.
    ''' </summary>
    Private Shared Function OpenRules() As ControlRulesForm
        Dim main As MainForm = StartClient()
        main.Show()
        main.RulesMainViewMenuItem.PerformClick()
        Return DirectCast(main.ActiveMdiChild, ControlRulesForm)
    End Function

    ''' <summary>
    ''' Looks a slave's id up by display name among the DeviceTypeFilter.Slave configurations.
    ''' Single throws if the name is missing or appears twice, so a renamed or duplicated seed slave
    ''' fails the test here.
    ''' </summary>
    Private Shared Function SlaveId(name As String) As Short
        Return MainModule.gService.GetAllSlavesConfig(DeviceTypeFilter.Slave).Single(Function(s) s.Name = name).Id
    End Function

    ''' <summary>
    ''' One scripted reaction to a dialog: Match decides whether the current top dialog belongs to
    ''' this step, and Run acts on it. The brackets are needed because Step is a Visual Basic
    ''' keyword.
    ''' </summary>
    Private Class [Step]
        Public Match As Func(Of Form, Boolean)
        Public Run As Action(Of Form)
    End Class

    ''' <summary>Runs the action; at idle time the steps run in turn, each once the top window is of its kind.</summary>
    Private Shared Sub Drive(action As Action, ParamArray steps() As [Step])
        ' Steps are taken strictly in order. A step whose Match rejects the top dialog is not
        ' skipped; the handler simply waits for a later idle tick.
        Dim queue As New Queue(Of [Step])(steps)
        Dim failure As Exception = Nothing
        ' Forms that were open before the action, such as the main window and the rules list, are
        ' never taken as the top dialog.
        Dim known = Application.OpenForms.Cast(Of Form).ToList()
        ' The 30 seconds apply to the whole script, not to each step. pause starts at
        ' DateTime.MinValue, so the first matching step can run at once.
        Dim deadline As DateTime = DateTime.Now.AddSeconds(30), pause As DateTime
        Dim handler As EventHandler = Sub()
                                          ' The edit form comes last in OpenForms after a page change (its handle is made anew), yet is the lowest dialog.
                                          Dim top As Form = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.Modal AndAlso Not known.Contains(f)).OrderBy(Function(f) Not TypeOf f Is ControlRuleEditForm).LastOrDefault()
                                          ' The reported step counts from 1: with 5 steps and 3
                                          ' still queued it reports step 3, the next one due.
                                          If failure Is Nothing AndAlso DateTime.Now > deadline Then failure = New TimeoutException("Schritt " & (steps.Length - queue.Count + 1) & " kam nicht an die Reihe.")
                                          ' Once a failure is set, each idle tick closes one top
                                          ' dialog, so nested modal loops unwind one by one and
                                          ' action can return. The failure is then rethrown once
                                          ' the handler has been removed.
                                          If failure IsNot Nothing AndAlso top IsNot Nothing Then top.Close()
                                          ' A pause between steps lets a closed dialog's loop end first (its last idle would give the next step to its owner too early).
                                          If failure IsNot Nothing OrElse DateTime.Now < pause OrElse queue.Count = 0 OrElse top Is Nothing OrElse Not queue.Peek().Match(top) Then Return
                                          ' Posted, so that it runs inside the dialog's own message loop.
                                          Dim [step] As [Step] = queue.Dequeue()
                                          ' Consecutive steps on the same form therefore run at
                                          ' least 300 ms apart, even when all of them match at
                                          ' once.
                                          pause = DateTime.Now.AddMilliseconds(300)
                                          ' An exception from Run is stored rather than thrown
                                          ' into the message loop. The next idle tick then sees
                                          ' the failure, closes the dialogs and lets Drive throw
                                          ' it.
                                          top.BeginInvoke(New Action(Sub()
                                                                         Try
                                                                             [step].Run(top)
                                                                         Catch ex As Exception
                                                                             failure = ex
                                                                         End Try
                                                                     End Sub))
                                      End Sub
        ' The handler must be attached before action runs, because action usually shows a modal
        ' dialog and returns only once it closes. Every step runs from idle ticks of the dialog
        ' loops opened inside that call.
        AddHandler Application.Idle, handler
        Try
            action()
        Finally
            ' The handler is removed even when action throws, so later Drive calls never share a
            ' stale handler.
            RemoveHandler Application.Idle, handler
        End Try
        If failure IsNot Nothing Then Throw failure
        ' This fails when the dialogs closed before every step had its turn, for example when a
        ' page closed itself earlier than the script expected.
        Assert.Empty(queue)
    End Sub

    ''' <summary>
    ''' Matches by runtime type, so a subclass of T also matches.
    ''' </summary>
    Private Shared Function [On](Of T As Form)(run As Action(Of T)) As [Step]
        Return New [Step] With {.Match = Function(f) TypeOf f Is T, .Run = Sub(f) run(DirectCast(f, T))}
    End Function

    ''' <summary>
    ''' Every wizard page belongs to the same ControlRuleEditForm, so consecutive Edit steps act one
    ''' after another on that one form, one per page.
    ''' </summary>
    Private Shared Function Edit(run As Action(Of ControlRuleEditForm)) As [Step]
        Return [On](run)
    End Function

    ''' <summary>The tier dialog: chooses slave, tier (and state) and presses OK.</summary>
    Private Shared Function Pick(slave As String, pos As Integer, Optional state As SlaveTierState = SlaveTierState.On) As [Step]
        ' Each Focus call uses First, so a slave, tier or state that does not exist throws and
        ' fails the Drive. The state argument is ignored when the state panel is hidden.
        Return [On](Of ControlRuleTierSelectForm)(Sub(d)
                                                      Focus(d.viewSlave, Function(r) CStr(r.Name) = slave)
                                                      Focus(d.viewTier, Function(r) CInt(r.Pos) = pos)
                                                      If d.panState.Visible Then Focus(d.viewState, Function(r) CType(r.StateId, SlaveTierState) = state)
                                                      d.btnOk.PerformClick()
                                                  End Sub)
    End Function

    ''' <summary>A message box: its text is kept, the button pressed.</summary>
    Private Shared Function Press(button As String, Optional texts As List(Of String) = Nothing) As [Step]
        ' A form counts as a message box when its type declares a non-public instance field named
        ' msgbox_text, whatever that field holds. The button is found by caption with the &
        ' accelerator markers removed, so "&Yes" matches "Yes".
        Dim text = Function(f As Form) f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return New [Step] With {.Match = Function(f) text(f) IsNot Nothing,
            .Run = Sub(f)
                       ' The null-conditional call records nothing when no list was passed.
                       texts?.Add(CStr(text(f).GetValue(f)))
                       f.Controls.OfType(Of Button).First(Function(c) c.Text.Replace("&", "") = button).PerformClick()
                   End Sub}
    End Function

    ''' <summary>
    ''' Finds the first item in the grid's list that matches, then turns its list index into a row
    ''' handle. GetRowHandle maps that index to the view's row, so the right row is focused even
    ''' when the view sorts the rows differently from the list.
    ''' </summary>
    Private Shared Sub Focus(view As GridView, match As Func(Of Object, Boolean))
        Dim rows As IList = DirectCast(view.GridControl.DataSource, IList)
        view.FocusedRowHandle = view.GetRowHandle(rows.IndexOf(rows.Cast(Of Object).First(match)))
    End Sub

    ''' <summary>
    ''' Polls every 50 ms for up to 10 seconds and pumps messages in between. The final assert
    ''' checks the condition once more, so a condition that turns true right at the deadline still
    ''' passes.
    ''' </summary>
    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        While Not condition() AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.True(condition())
    End Sub

    ''' <summary>
    ''' Returns a copied snapshot of the overview grid's list. Callers read its items late-bound
    ''' (r.Id, r.Name, r.Result) because they are typed as Object.
    ''' </summary>
    Private Shared Function Rows(rules As ControlRulesForm) As List(Of Object)
        Return DirectCast(rules.grdOverview.DataSource, IList).Cast(Of Object).ToList()
    End Function

    ''' <summary>
    ''' Saves a rule through the service without the wizard: one solid expression over the given
    ''' states and one switch tier on the named slave and tier. Callers rely on the returned rule
    ''' for its Id.
    ''' </summary>
    Private Shared Function NewRule(name As String, op As RuleOperatorTypeEnum, states As ControlRuleEvalState(), switchSlave As String, pos As Integer) As ControlRule
        Return MainModule.gService.Control_SaveRule(New ControlRule With {.Name = name, .SolidExpression = New ControlRuleExpression With {.OperatorType = op, .EvalStates = states.ToList()},
            .SwitchTiers = {New ControlRuleSwitchTier With {.SlaveId = SlaveId(switchSlave), .Pos = pos}}.ToList()}, True)
    End Function

    <Fact>
    Public Sub ListShowsTheRuleStatesAndKeepsItsLayout()
        Dim rules As ControlRulesForm = OpenRules()
        ' The seeded data already provides what this label asks for, so it stays hidden.
        Assert.False(rules.lblControlSlaveRequired.Visible)
        Dim seeded = Rows(rules).Single(Function(r) r.Name = "Press1 Störung")
        Assert.Equal(SlaveControlRuleCompileState.CompileError, seeded.CompileState)
        Assert.Equal("Die Regel kann nicht verarbeitet werden. Bitte überprüfen Sie die Konfiguration der Regel.", seeded.CompileStateText)
        rules.Close()
        ' The grid layout file is checked only after Close, since that is the point at which the
        ' form has written it.
        Assert.True(File.Exists(Path.Combine(Configuration.LocalAppDataDir, "viewRules.cfg")))
    End Sub

    <Fact>
    Public Sub WizardMakesAnAndRuleThatSwitchesTheControlTier()
        Dim rules As ControlRulesForm = OpenRules()
        Dim nameShown As String = Nothing
        ' Pages in order: intro, rule type And, two inputs (Saw2 and Lathe3, tier 1), output
        ' Press1 tier 1, then the name page, whose Next saves the rule.
        Drive(AddressOf MainModule.gfMain.RulesAddRuleWizardMenuItem.PerformClick,
              Edit(Sub(f) f.grpNext.PerformClick()),
              Edit(Sub(f)
                       Assert.Equal(RuleSimulator.MarkerPositionEnum.Logic, f.p2RuleSimulator.MarkerPosition)
                       ' Choosing the row is enough to change the simulator's operator, without
                       ' pressing Next.
                       Focus(f.p2ViewRuleType, Function(r) r.OperatorType = RuleOperatorTypeEnum.And)
                       Assert.Equal(RuleOperatorTypeEnum.And, f.p2RuleSimulator.SimulatedOperator)
                       f.grpNext.PerformClick()
                   End Sub),
              Edit(Sub(f) f.p3BtnAddSlave.PerformClick()), Pick("Saw2", 1),
              Edit(Sub(f) f.p3BtnAddSlave.PerformClick()), Pick("Lathe3", 1),
              Edit(Sub(f) f.grpNext.PerformClick()),
              Edit(Sub(f) f.p5BtnAddSlave.PerformClick()), Pick("Press1", 1),
              Edit(Sub(f) f.grpNext.PerformClick()),
              Edit(Sub(f)
                       nameShown = f.p7TxtNameValue.Text
                       f.grpNext.PerformClick()
                   End Sub))
        Assert.Equal("Neue Regel 1", nameShown)
        ' The rule is found by the name read from the last page, so the assertion on that name
        ' must hold first.
        Dim rule = MainModule.gService.Control_GetAllRules().Single(Function(r) r.Name = nameShown)
        ' Inputs appear in the code in the order they were picked, joined by And.
        Assert.Equal("Slave(""0483A1"").Tier1.IsOn And Slave(""0483A2"").Tier1.IsOn", rule.SolidExpression.Code)
        ' The first value after the slave id sets tier 1. With only Saw2's tier 1 on, the And
        ' result keeps Press1 tier 1 off; once Lathe3 is on too, Press1 turns on; switching Saw2
        ' off turns it off again.
        ServiceCommand("state " & SlaveId("Saw2") & " 1 0 0 0")
        Assert.Equal(SlaveTierState.Off, MainModule.gService.GetSlaveState(SlaveId("Press1")).SignalState.Tier1State)
        ServiceCommand("state " & SlaveId("Lathe3") & " 1 0 0 0")
        Assert.Equal(SlaveTierState.On, MainModule.gService.GetSlaveState(SlaveId("Press1")).SignalState.Tier1State)
        ' The list updates separately from the service, so the test waits for the rule's row to
        ' show On.
        WaitFor(Function() Rows(rules).Any(Function(r) r.Id = rule.Id AndAlso r.Result = SlaveTierState.On))
        ServiceCommand("state " & SlaveId("Saw2") & " 0 0 0 0")
        Assert.Equal(SlaveTierState.Off, MainModule.gService.GetSlaveState(SlaveId("Press1")).SignalState.Tier1State)
    End Sub

    <Fact>
    Public Sub ExpertModeChecksTheCodeAndSavesIt()
        OpenRules()
        Dim warnings As Object = Nothing
        ' Expert mode: from the summary page, the solid rule is switched to Code, an incomplete
        ' expression ending in Or is checked, and its warnings are captured. A valid expression is
        ' then entered, Press1 tier 2 is set as output, and the rule is saved.
        Drive(AddressOf MainModule.gfMain.RulesAddRuleExportMenuItem.PerformClick,
              Edit(Sub(f) f.p6BtnSolidRuleEdit.PerformClick()),
              Edit(Sub(f)
                       Focus(f.p2ViewRuleType, Function(r) r.OperatorType = RuleOperatorTypeEnum.Code)
                       f.grpNext.PerformClick()
                   End Sub),
              Edit(Sub(f)
                       f.p4TxtRule.Text = "Slave(""0483A1"").Tier1.IsOn Or"
                       f.p4CheckCode.PerformClick()
                   End Sub),
              [On](Of ControlRuleCodeWarningForm)(Sub(f)
                                                      ' The warnings are kept as the grid's data source
                                                      ' and counted after the Drive ends, once the dialogs
                                                      ' are gone.
                                                      warnings = f.grdWarnings.DataSource
                                                      f.Close()
                                                  End Sub),
              Edit(Sub(f)
                       f.p4TxtRule.Text = "Not Slave(""0483A1"").Tier1.IsOn"
                       f.grpNext.PerformClick()
                   End Sub),
              Edit(Sub(f) f.p6BtnSlaveControlEdit.PerformClick()),
              Edit(Sub(f) f.p5BtnAddSlave.PerformClick()), Pick("Press1", 2),
              Edit(Sub(f) f.grpNext.PerformClick()),
              Edit(Sub(f) f.grpNext.PerformClick()))
        Assert.Single(DirectCast(warnings, IList))
        ' The new rule is identified as the only rule whose solid expression has the Code operator
        ' type, so no other rule may use Code.
        Dim state = MainModule.gService.Control_GetAllRuleStates().Single(Function(r) r.Definition.SolidExpression IsNot Nothing AndAlso r.Definition.SolidExpression.OperatorType = RuleOperatorTypeEnum.Code)
        Assert.Equal(SlaveControlRuleCompileState.Success, state.CompileState)
        ' The expression is Not Slave("0483A1").Tier1.IsOn, so On requires that tier not to be on
        ' at this point.
        Assert.Equal(SlaveTierState.On, state.Result)
    End Sub

    <Fact>
    Public Sub NorInputsRefuseADuplicateState()
        OpenRules()
        Dim messages As New List(Of String)
        Drive(AddressOf MainModule.gfMain.RulesAddRuleWizardMenuItem.PerformClick,
              Edit(Sub(f) f.grpNext.PerformClick()),
              Edit(Sub(f)
                       Focus(f.p2ViewRuleType, Function(r) r.OperatorType = RuleOperatorTypeEnum.Nor)
                       f.grpNext.PerformClick()
                   End Sub),
              Edit(Sub(f)
                       Assert.Equal(RuleOperatorTypeEnum.Nor, f.p3RuleSimulator.SimulatedOperator)
                       Assert.Contains("NOR", f.p3Title.Text)
                       f.p3BtnAddSlave.PerformClick()
                   End Sub), Pick("Saw2", 3),
              Edit(Sub(f) f.p3BtnAddSlave.PerformClick()), Pick("Saw2", 3), Press("OK", messages),
              [On](Of ControlRuleTierSelectForm)(Sub(f) f.btnCancel.PerformClick()),
              Edit(Sub(f)
                       Assert.Single(DirectCast(f.p3GrdInputSignals.DataSource, IList))
                       f.grpClose.PerformClick()
                       f.grpClose.PerformClick()
                       f.grpClose.PerformClick()
                   End Sub))
        ' Collected once only: the message box appeared exactly one time.
        Assert.Equal({"Dieser Zustand ist bereits als Eingangssignal ausgewählt."}, messages)
    End Sub

    <Fact>
    Public Sub CommandsDisableEnableEditDuplicateAndDelete()
        Dim rules As ControlRulesForm = OpenRules()
        Dim rule = NewRule("Befehle", RuleOperatorTypeEnum.And, {New ControlRuleEvalState With {.SlaveId = SlaveId("Lathe3"), .Pos = 4, .State = SlaveTierState.On}}, "Press1", 2)
        ' The rule is saved through the service, so the test waits for the list to show it before
        ' it can be focused.
        WaitFor(Function() Rows(rules).Any(Function(r) r.Id = rule.Id))
        Focus(rules.viewRules, Function(r) r.Id = rule.Id)
        ' The command state follows the focused row, so the test waits for it before using the
        ' menu; CanItemEnable is awaited in the same way after disabling.
        WaitFor(AddressOf rules.CanItemDisable)
        Drive(AddressOf MainModule.gfMain.RulesDeactivateRulesMenuItem.PerformClick, Press("Yes"))
        Assert.False(MainModule.gService.Control_GetRule(rule.Id).Enabled)
        WaitFor(AddressOf rules.CanItemEnable)
        Drive(AddressOf MainModule.gfMain.RulesActivateRuleMenuItem.PerformClick, Press("Yes"))
        Assert.True(MainModule.gService.Control_GetRule(rule.Id).Enabled)
        WaitFor(AddressOf rules.CanItemDisable)
        Drive(AddressOf MainModule.gfMain.RulesEditRuleMenuItem.PerformClick, Edit(Sub(f)
                                                                                       f.p6TxtName.Text = "Befehle 2"
                                                                                       f.grpNext.PerformClick()
                                                                                   End Sub))
        Assert.Equal("Befehle 2", MainModule.gService.Control_GetRule(rule.Id).Name)
        Dim messages As New List(Of String)
        ' The first Yes confirms the copy, the edit form saves it, and the second Yes answers the
        ' warning that Press1 tier 2 is already switched by the enabled original.
        Drive(AddressOf MainModule.gfMain.RulesCopyRuleMenuItem.PerformClick, Press("Yes"), Edit(Sub(f) f.grpNext.PerformClick()), Press("Yes", messages))
        Assert.Contains("bereits durch eine andere aktivierte Regel gesteuert", messages.Single())
        ' The copy is the only rule other than the original with an And expression and a switch
        ' tier at position 2; it is saved disabled.
        Dim copy = MainModule.gService.Control_GetAllRules().Single(Function(r) r.Id <> rule.Id AndAlso r.SolidExpression IsNot Nothing AndAlso r.SolidExpression.OperatorType = RuleOperatorTypeEnum.And AndAlso r.SwitchTiers.Any(Function(t) t.Pos = 2))
        Assert.False(copy.Enabled)
        ' Waiting for the renamed row makes the focus act on the reloaded list and not on an older
        ' snapshot.
        WaitFor(Function() Rows(rules).Any(Function(r) r.Id = rule.Id AndAlso r.Name = "Befehle 2"))
        Focus(rules.viewRules, Function(r) r.Id = rule.Id)
        Drive(AddressOf MainModule.gfMain.RulesDeleteRuleMenuItem.PerformClick, Press("Yes"))
        Assert.DoesNotContain(MainModule.gService.Control_GetAllRules(), Function(r) r.Id = rule.Id)
        rules.Close()
    End Sub

    <Fact>
    Public Sub ProvidersBuildTheirExpressionCode()
        Dim states As New List(Of ControlRuleEvalState) From {New ControlRuleEvalState With {.SlaveMacId = "A1", .Pos = 1, .State = SlaveTierState.On},
                                                              New ControlRuleEvalState With {.SlaveMacId = "B2", .Pos = 3, .State = SlaveTierState.Blink}}
        ' Ordered by DisplayOrder, the providers give And, Or, Nor and Code codes. Each one gets
        ' the same states and the same custom code text.
        Dim codes = RuleProviderBase.GetRuleProviders().OrderBy(Function(p) p.DisplayOrder).Select(
            Function(p) DTOToolBox.ControlRule.GetExpressionCode(New ControlRuleExpression With {.OperatorType = p.OperatorType, .EvalStates = states, .Code = "eigen"})).ToList()
        ' The On state at position 1 becomes Tier1.IsOn, and the Blink state at position 3 becomes
        ' Tier3.IsBlinking.
        Dim terms = "Slave(""A1"").Tier1.IsOn {0} Slave(""B2"").Tier3.IsBlinking"
        ' Nor is written as Not around the Or form. The Code provider returns the Code text
        ' unchanged and ignores the states.
        Assert.Equal({String.Format(terms, "And"), String.Format(terms, "Or"), "Not (" & String.Format(terms, "Or") & ")", "eigen"}, codes)
        Assert.Equal("NOR-Logikfunktion mit 2 Eingangssignalen", RuleProviderBase.GetRuleProvider(RuleOperatorTypeEnum.Nor).GetSummaryText(2))
    End Sub

End Class
