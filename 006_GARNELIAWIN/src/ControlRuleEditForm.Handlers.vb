' Provides the data and event handling for the rule editor's pages. Page 3 (input signals) and
' page 5 (output switch tiers) show grid rows built from two working collections,
' P2CurrentExpression.EvalStates and P5CurrentSwitchTiers. The add, edit and delete handlers open
' ControlRuleTierSelectForm, change the matching collection, then rebuild the grid. Page 6 buttons
' choose the solid or blink expression through ExpressionEditMode and copy it into
' P2CurrentExpression before switching pages. Page 4 handlers insert logic tokens into the
' expert-mode text box, and the page 2 handlers keep the operator simulator in step with the
' focused operator row.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.RuleProviders

Partial Public Class ControlRuleEditForm
    Inherits System.Windows.Forms.Form
    Implements IValidationForm(Of TierSelectionResult)

#Region "Private/Helper methods"

    ''' <summary>
    ''' Builds one page 3 row per eval state of the working expression. Each row keeps a reference
    ''' to its eval state so the edit and delete handlers can remove that exact object from
    ''' EvalStates.
    ''' </summary>
    Private Function GetInputSignalDataSource() As List(Of InputSignalRow)
        Dim datasource As New List(Of InputSignalRow)()

        For Each state As ControlRuleEvalState In P2CurrentExpression.EvalStates
            Dim row As New InputSignalRow()
            row.SlaveId = state.SlaveId
            row.SlaveName = state.SlaveName
            row.StateId = state.State
            ' The display name depends on the client setting, so the same state id can show
            ' different text under different settings.
            row.StateName = Util.GetStateDisplayName(state.State, gService.GetClientSetting())
            row.TierNumber = state.Pos
            ' TierNumber is used for sorting and TierPos is read back by the edit handler; both
            ' take Pos.
            row.TierPos = state.Pos
            row.EvalState = state
            datasource.Add(row)
        Next

        ' Sorts by slave name, then tier, then state name; rows ("B",1), ("A",2), ("A",1) come out
        ' as A1, A2, B1.
        GetInputSignalDataSource =
            datasource _
            .OrderBy(Function(qItem) qItem.SlaveName) _
            .ThenBy(Function(qItem) qItem.TierNumber) _
            .ThenBy(Function(qItem) qItem.StateName) _
            .ToList()
    End Function

    ''' <summary>
    ''' Builds the page 5 rows the same way from P5CurrentSwitchTiers, with each row holding its
    ''' source tier for later removal, sorted by slave name then tier.
    ''' </summary>
    Private Function GetControlTiersDataSource() As List(Of ControlSwitchTierRow)
        Dim datasource As New List(Of ControlSwitchTierRow)()

        For Each st As ControlRuleSwitchTier In P5CurrentSwitchTiers
            Dim row As New ControlSwitchTierRow()
            row.SlaveId = st.SlaveId
            row.SlaveName = st.SlaveName
            row.TierNumber = st.Pos
            row.TierPos = st.Pos
            row.SwitchTier = st
            datasource.Add(row)
        Next

        GetControlTiersDataSource =
            datasource _
            .OrderBy(Function(qItem) qItem.SlaveName) _
            .ThenBy(Function(qItem) qItem.TierNumber) _
            .ToList()
    End Function
    Private Sub LoadPage4RuleCode()
        If Me.DialogMode = DialogModeEnum.NewWizard Then
            ' In the new-wizard mode the title has no solid or blink suffix; otherwise the current
            ' edit mode's text is inserted for %1.
            p4Title.Text = Translate._T("Logikfunktion (Expertenmodus)")
        Else
            p4Title.Text = Translate._T("Logikfunktion für %1 (Expertenmodus)", GetExpressionModeText(Me.ExpressionEditMode))
        End If
        ' Page 4 edits the code of the working expression, not of the stored rule.
        p4TxtRule.Text = P2CurrentExpression.Code
    End Sub
    Private Sub LoadPage5SlaveControlTiers()
        'Set the simulated operator
        Dim expression As ControlRuleExpression = GetExpression(ExpressionEditModeEnum.Solid, False, False)
        ' The simulator shows the solid expression's operator if there is one, else the blink
        ' operator, else EndLess; createDefault and clone are False, so nothing is created or
        ' copied here.
        If expression Is Nothing Then expression = GetExpression(ExpressionEditModeEnum.Blink, False, False)
        If expression Is Nothing Then
            p5RuleSimulator.SimulatedOperator = RuleOperatorTypeEnum.EndLess
        Else
            p5RuleSimulator.SimulatedOperator = expression.OperatorType
        End If

        'Load switch tiers
        Me.P5CurrentSwitchTiers = RuleDefinition.SwitchTiers.ToList()

        'CheckBox um zwischen "Blinken" und "Dauerleuchten" zu wählen nur im NewWizard anzeigen
        If Me.DialogMode = DialogModeEnum.NewWizard Then
            ' The signal type panel appears only in the new wizard, and the grid shrinks from 280
            ' to 150 to make room for it.
            p5PanSignalType.Visible = True
            p5GrdSlaveControlTiers.Height = 150
        Else
            p5PanSignalType.Visible = False
            p5GrdSlaveControlTiers.Height = 280
        End If
        ' Any mode other than Solid checks the blink option.
        If Me.NewWizardExpressionMode = ExpressionEditModeEnum.Solid Then
            p5ChkSignalTypeSolid.Checked = True
        Else
            p5ChkSignalTypeBlink.Checked = True
        End If


        'Load data to grid
        p5ReloadControlTiers()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid and tries to keep focus on the same data source index, not the same tier.
    ''' Because the list is re-sorted, an added tier can shift which row sits at that index. If the
    ''' new list is shorter than or equal to the index (for example index 2 with only 2 rows left),
    ''' focus is not restored.
    ''' </summary>
    Private Sub p5ReloadControlTiers()
        'Get current focused item
        Dim rIndex As Integer = p5ViewSlaveControlTiers.GetFocusedDataSourceRowIndex()

        'Retrieve new data source
        Dim ds As List(Of ControlSwitchTierRow) = GetControlTiersDataSource()
        p5GrdSlaveControlTiers.DataSource = ds

        'Select the focused item again
        If ds.Count > rIndex Then
            p5ViewSlaveControlTiers.FocusedRowHandle = p5ViewSlaveControlTiers.GetRowHandle(rIndex)
        End If
    End Sub

    ''' <summary>
    ''' Returns the rule's solid or blink expression, either as a clone or as the stored object. If
    ''' that expression is Nothing, or the mode is neither Solid nor Blink, control falls past the
    ''' Select Case. It then returns a new EndLess expression when createDefault is set, otherwise
    ''' Nothing.
    ''' </summary>
    Private Function GetExpression(ByVal mode As ExpressionEditModeEnum, ByVal createDefault As Boolean, ByVal clone As Boolean) As ControlRuleExpression
        Select Case mode
            Case ExpressionEditModeEnum.Solid
                If Me.RuleDefinition.SolidExpression IsNot Nothing Then
                    If clone Then
                        Return DirectCast(Me.RuleDefinition.SolidExpression.Clone(), ControlRuleExpression)
                    Else
                        Return Me.RuleDefinition.SolidExpression
                    End If
                End If
            Case ExpressionEditModeEnum.Blink
                If Me.RuleDefinition.BlinkExpression IsNot Nothing Then
                    If clone Then
                        Return DirectCast(Me.RuleDefinition.BlinkExpression.Clone(), ControlRuleExpression)
                    Else
                        Return Me.RuleDefinition.BlinkExpression
                    End If
                End If
        End Select

        If createDefault Then
            Return New ControlRuleExpression() With {.OperatorType = RuleOperatorTypeEnum.EndLess}
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Summarises the output tiers by the lowest SlaveId and that slave's lowest Pos. For tiers
    ''' (7,3), (4,2), (4,1) it picks slave 4, tier 1, and reports "and 2 more". The extra count is
    ''' tiers, not slaves.
    ''' </summary>
    Private Function GetSwitchTiersText(ByVal rule As ControlRule) As String
        If rule.SwitchTiers Is Nothing OrElse rule.SwitchTiers.Count = 0 Then
            Return Translate._T("Keine Stufen festgelegt")
        Else
            Dim firstSlaveId = rule.SwitchTiers.Select(Function(qItem) qItem.SlaveId).Min()
            Dim firstSlaveTiers = rule.SwitchTiers.Where(Function(qSw) qSw.SlaveId = firstSlaveId)
            Dim firstSlaveFirstTier = firstSlaveTiers.Select(Function(qItem) qItem.Pos).Min()
            ' The name comes from the current slave configuration, not from the tier's stored
            ' SlaveName, so a slave missing from the configuration gives the error text.
            Dim firstSlaveInfo As SlaveInfo = gService.GetSlaveConfigById(firstSlaveId)

            If firstSlaveInfo Is Nothing Then
                Return Translate._T("Fehler: %slave% nicht gefunden")
            ElseIf rule.SwitchTiers.Count > 1 Then
                Return Translate._T("%1, Stufe %2 (und %3 weitere)", _
                                    firstSlaveInfo.Name, _
                                    firstSlaveFirstTier, _
                                    rule.SwitchTiers.Count - 1)
            Else
                Return Translate._T("%1, Stufe %2", _
                                    firstSlaveInfo.Name, _
                                    firstSlaveFirstTier)
            End If
        End If
    End Function

    Private Function GetExpressionText(ByVal expression As ControlRuleExpression) As String
        If expression Is Nothing Then Return Translate._T("Keine Regel festgelegt")
        ' The summary wording belongs to the provider registered for the operator type and is
        ' given only the number of eval states.
        Dim provider As RuleProviderBase = RuleProviderBase.GetRuleProvider(expression.OperatorType)
        Return provider.GetSummaryText(expression.EvalStates.Count)
    End Function

#End Region

#Region "Event handlers"

    Private Sub p6BtnSlaveControlEdit_Click(sender As Object, e As EventArgs) Handles p6BtnSlaveControlEdit.Click
        ' The page 6 entries are stored before switching to page 5.
        SavePage6Properties()
        LoadPage(PageEnum.Page5SlaveControlTiers)
    End Sub

    Private Sub p6BtnSolidRuleEdit_Click(sender As Object, e As EventArgs) Handles p6BtnSolidRuleEdit.Click
        SavePage6Properties()
        ' The mode is set first because the page 3 validation tags and the page 4 title read
        ' ExpressionEditMode.
        ExpressionEditMode = ExpressionEditModeEnum.Solid
        ' A missing expression becomes a fresh EndLess one, and an existing one is cloned, so the
        ' page 2 to 4 edits work on a copy in P2CurrentExpression.
        P2CurrentExpression = GetExpression(ExpressionEditMode, True, True)
        LoadPage(PageEnum.Page2Operator)
    End Sub

    Private Sub p6BtnBlinkRuleEdit_Click(sender As Object, e As EventArgs) Handles p6BtnBlinkRuleEdit.Click
        SavePage6Properties()
        ExpressionEditMode = ExpressionEditModeEnum.Blink
        ' Same as the solid case, but for the blink expression.
        P2CurrentExpression = GetExpression(ExpressionEditMode, True, True)
        LoadPage(PageEnum.Page2Operator)
    End Sub

    Private Sub p2ViewRuleType_DoubleClick(sender As Object, e As EventArgs) Handles p2ViewRuleType.DoubleClick
        ' The cursor position is converted to grid coordinates so the hit test can tell a cell
        ' from headers or empty space; only a double-click on a cell moves to the next page.
        Dim pt As Point = p2ViewRuleType.GridControl.PointToClient(Cursor.Position)
        Dim hInfo As GridHitInfo = p2ViewRuleType.CalcHitInfo(pt)
        If hInfo.InRowCell Then grpNext.PerformClick()
    End Sub

    Private Sub p2ViewRuleType_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles p2ViewRuleType.FocusedRowChanged
        ' Keeps the simulator in step with the operator the user has focused.
        p2ReloadRuleSimulator()
    End Sub

    Private Sub p2ReloadRuleSimulator()
        p2RuleSimulator.SimulatedOperator = GetSelectedOperator().Value
    End Sub

    Private Sub mnuDeleteSolidExpression_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuDeleteSolidExpression.ItemClick
        ' No is the default button, so pressing Enter keeps the expression; on Yes the solid
        ' expression is cleared and page 6 is reloaded to show the change.
        If GlobalFunctions.MsgBox(Translate._T("Möchten Sie die Logikfunktion für Dauerleuchten wirklich löschen?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Question, Me) <> DialogResult.Yes Then Return
        Me.RuleDefinition.SolidExpression = Nothing
        LoadPage6Properties()
    End Sub

    Private Sub mnuDeleteBlinkExpression_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuDeleteBlinkExpression.ItemClick
        ' Same confirmation and reload as for the solid expression, applied to the blink
        ' expression.
        If GlobalFunctions.MsgBox(Translate._T("Möchten Sie die Logikfunktion für Blinken wirklich löschen?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Question, Me) <> DialogResult.Yes Then Return
        Me.RuleDefinition.BlinkExpression = Nothing
        LoadPage6Properties()
    End Sub

    Private Sub ControlRuleEditForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the dialog as cancelled only on the intro and properties pages; on the
            ' other pages the key is left unhandled here.
            If Me.CurrentPage = PageEnum.Page1Intro Or Me.CurrentPage = PageEnum.Page6Properties Then
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists every registered rule provider as a page 2 row, ordered by its DisplayOrder.
    ''' </summary>
    Private Function GetRuleTypesDataSource() As IList(Of RuleTypeRow)
        Dim datasource As New List(Of RuleTypeRow)()
        For Each provider As RuleProviderBase In _
            RuleProviderBase.GetRuleProviders() _
            .OrderBy(Function(qItem) qItem.DisplayOrder)

            Dim row As New RuleTypeRow()
            row.Description = provider.GetSelectionText()
            row.OperatorType = provider.OperatorType
            row.OperatorString = provider.OperatorString
            datasource.Add(row)
        Next
        Return datasource
    End Function

    Private Sub tmrBlink_Tick(sender As Object, e As EventArgs) Handles tmrBlink.Tick
        ' Each tick flips mBlink and swaps between the on and off lamp images, which animates the
        ' blink preview on page 6.
        Me.mBlink = Not Me.mBlink

        If Me.mBlink Then
            p6PicBlinkRule.Image = UIImageCache.Instance.LAMP_GREEN_ON_18x17
        Else
            p6PicBlinkRule.Image = UIImageCache.Instance.LAMP_GREEN_OFF_18x17
        End If
    End Sub

    Private Sub p4FunctionAnd_Click(sender As Object, e As EventArgs) Handles p4FunctionAnd.Click
        ' p4InsertCode adds spaces around the token where needed, and focus goes back to the
        ' editor so typing can continue.
        p4InsertCode(Translate._C("AND"))
        p4TxtRule.Focus()
    End Sub

    Private Sub p4FunctionOr_Click(sender As Object, e As EventArgs) Handles p4FunctionOr.Click
        p4InsertCode(Translate._C("OR"))
        p4TxtRule.Focus()
    End Sub

    Private Sub p4FunctionNot_Click(sender As Object, e As EventArgs) Handles p4FunctionNot.Click
        p4InsertCode(Translate._C("NOT"))
        p4TxtRule.Focus()
    End Sub

    Private Sub p4FunctionParenthesis_Click(sender As Object, e As EventArgs) Handles p4FunctionParenthesis.Click
        ' Wraps the current selection in parentheses, or inserts "()" when nothing is selected.
        p4TxtRule.SelectedText = Translate._C("(") + p4TxtRule.SelectedText + Translate._C(")")
        ' The caret is set one character before the end of the current selection. With the caret
        ' after the inserted text, this places it just inside the closing parenthesis, for example
        ' between the two characters of "()".
        p4TxtRule.SelectionStart = p4TxtRule.SelectionStart + p4TxtRule.SelectionLength - 1
        p4TxtRule.SelectionLength = 0
        p4TxtRule.Focus()
    End Sub

    Private Sub p4CheckCode_Click(sender As Object, e As EventArgs) Handles p4CheckCode.Click
        ' Blank or whitespace-only code is rejected before the service check is called.
        If p4TxtRule.Text.Trim = "" Then
            GlobalFunctions.MsgBox(Translate._T("Bitte geben Sie eine Logikfunktion ein."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return
        End If

        ' The service returns the warnings for the code; an empty array means the check passed,
        ' otherwise the warnings are shown in their own dialog.
        Dim warnings As String() = gService.Control_GetRuleWarnings(p4TxtRule.Text)
        If warnings.Count = 0 Then
            GlobalFunctions.MsgBox(Translate._T("Ihre Logikfunktion wurde erfolgreich geprüft."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Information, Me)
        Else
            Dim frmWarnings As New ControlRuleCodeWarningForm()
            frmWarnings.ShowDialog(warnings, Me)
            p4CheckCode.Focus()
        End If
    End Sub

    Private Sub p5BtnAddSlave_Click(sender As Object, e As EventArgs) Handles p5BtnAddSlave.Click
        Dim frmSelection As New ControlRuleTierSelectForm()
        ' The tier is chosen without a state, and only from slave-control slaves. The form passes
        ' itself twice, once as owner and once as the IValidationForm(Of TierSelectionResult) it
        ' implements. Nothing means the dialog was cancelled.
        Dim selection As TierSelectionResult = frmSelection.ShowDialog(ControlRuleTierSelectForm.DialogModeEnum.SlaveTier, ControlRuleTierSelectForm.SlaveFilterEnum.SlaveControl, Nothing, New ValidationTag(ValidationSource.SwitchTier, True), Me, Me)
        If selection Is Nothing Then Return

        ' The new tier is appended, and the reload re-sorts it into place.
        P5CurrentSwitchTiers.Add(GetControlTierSwitchRow(selection))
        p5ReloadControlTiers()
    End Sub

    Private Sub p5BtnEditSlave_Click(sender As Object, e As EventArgs) Handles p5BtnEditSlave.Click
        Dim frmSelection As New ControlRuleTierSelectForm()
        Dim selection As TierSelectionResult = Nothing
        Dim eRow As ControlSwitchTierRow
        ' The dialog is pre-filled with the focused tier's slave and position. With no focused row
        ' it opens with no preset.
        eRow = DirectCast(p5ViewSlaveControlTiers.GetFocusedRow(), ControlSwitchTierRow)

        If eRow IsNot Nothing Then
            selection = New TierSelectionResult()
            selection.SlaveId = eRow.SlaveId
            selection.Pos = eRow.TierPos
        End If

        selection = frmSelection.ShowDialog(ControlRuleTierSelectForm.DialogModeEnum.SlaveTier, ControlRuleTierSelectForm.SlaveFilterEnum.SlaveControl, selection, New ValidationTag(ValidationSource.SwitchTier, False), Me, Me)
        If selection Is Nothing Then Return

        ' The old tier is removed by reference and replaced by a new object built from the
        ' selection.
        P5CurrentSwitchTiers.Remove(eRow.SwitchTier)
        P5CurrentSwitchTiers.Add(GetControlTierSwitchRow(selection))
        p5ReloadControlTiers()
    End Sub

    Private Function GetControlTierSwitchRow(selection As TierSelectionResult) As ControlRuleSwitchTier
        Dim newTier As New ControlRuleSwitchTier()
        newTier.SlaveId = selection.SlaveId
        ' The selection must carry SlaveInfo, since the name is read from it.
        newTier.SlaveName = selection.SlaveInfo.Name
        newTier.Pos = selection.Pos
        Return newTier
    End Function

    Private Sub p5BtnDeleteSlave_Click(sender As Object, e As EventArgs) Handles p5BtnDeleteSlave.Click
        Dim dRow As ControlSwitchTierRow
        dRow = DirectCast(p5ViewSlaveControlTiers.GetFocusedRow(), ControlSwitchTierRow)

        If dRow Is Nothing Then Return

        ' Only an explicit No cancels the removal; any other result removes the focused tier.
        If GlobalFunctions.MsgBox(Translate._T("Möchten Sie das Ausgangssignal wirklich entfernen?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Question, Me) = DialogResult.No Then Return
        P5CurrentSwitchTiers.Remove(dRow.SwitchTier)
        p5ReloadControlTiers()
    End Sub

    Private Sub p3BtnAddSlave_Click(sender As Object, e As EventArgs) Handles p3BtnAddSlave.Click
        Dim frmSelection As New ControlRuleTierSelectForm()
        Dim tag As ValidationTag
        ' The validation tag depends on which expression is being edited; any mode other than
        ' Solid or Blink throws ArgumentException before the dialog opens.
        If Me.ExpressionEditMode = ExpressionEditModeEnum.Solid Then
            tag = New ValidationTag(ValidationSource.SolidExpression, True)
        ElseIf Me.ExpressionEditMode = ExpressionEditModeEnum.Blink Then
            tag = New ValidationTag(ValidationSource.BlinkExpression, True)
        Else
            Throw New ArgumentException()
        End If

        ' In this mode a state must be chosen, and slaves are not filtered, so any slave can
        ' supply an input signal.
        Dim selection As TierSelectionResult = _
            frmSelection.ShowDialog( _
                ControlRuleTierSelectForm.DialogModeEnum.SlaveTierState, _
                ControlRuleTierSelectForm.SlaveFilterEnum.None, _
                Nothing, _
                tag, _
                Me,
                Me _
            )
        If selection Is Nothing Then Return

        ' The new eval state is appended to the working copy; the reload re-sorts the grid.
        Dim evalState As ControlRuleEvalState = GetEvalStateFromSelection(selection)

        'Add to expression and reload
        P2CurrentExpression.EvalStates.Add(evalState)
        p3ReloadInputSignals()
    End Sub

    Private Sub p3BtnEditSlave_Click(sender As Object, e As EventArgs) Handles p3BtnEditSlave.Click
        Dim frmSelection As New ControlRuleTierSelectForm()
        Dim selection As TierSelectionResult = Nothing
        Dim eRow As InputSignalRow
        Dim tag As ValidationTag

        If Me.ExpressionEditMode = ExpressionEditModeEnum.Solid Then
            tag = New ValidationTag(ValidationSource.SolidExpression, False)
        ElseIf Me.ExpressionEditMode = ExpressionEditModeEnum.Blink Then
            tag = New ValidationTag(ValidationSource.BlinkExpression, False)
        Else
            Throw New ArgumentException()
        End If

        ' The focused row pre-fills slave, tier and state, so the dialog opens on the signal being
        ' edited.
        eRow = p3ViewInputSignals.GetFocusedRow()
        If eRow IsNot Nothing Then
            selection = New TierSelectionResult()
            selection.SlaveId = eRow.SlaveId
            selection.Pos = eRow.TierPos
            selection.State = eRow.StateId
        End If

        selection = _
            frmSelection.ShowDialog( _
                ControlRuleTierSelectForm.DialogModeEnum.SlaveTierState, _
                ControlRuleTierSelectForm.SlaveFilterEnum.None, _
                selection, _
                tag, _
                Me,
                Me _
            )
        If selection Is Nothing Then Return

        'Remove old config
        P2CurrentExpression.EvalStates.Remove(eRow.EvalState)

        Dim evalState As ControlRuleEvalState = GetEvalStateFromSelection(selection)

        'Add to expression and reload
        P2CurrentExpression.EvalStates.Add(evalState)
        p3ReloadInputSignals()
    End Sub

    ''' <summary>
    ''' Copies position, slave id, name, MacId and state from the selection into a new eval state.
    ''' </summary>
    Private Function GetEvalStateFromSelection(selection As TierSelectionResult) As ControlRuleEvalState
        'Create new eval state
        Dim evalState As New ControlRuleEvalState()
        evalState.Pos = selection.Pos
        evalState.SlaveId = selection.SlaveId
        evalState.SlaveName = selection.SlaveInfo.Name
        ' The MacId is taken from the selection's SlaveInfo, the same field page 4 uses to write
        ' slave references in code.
        evalState.SlaveMacId = selection.SlaveInfo.MacId
        evalState.State = selection.State

        Return evalState
    End Function

    Private Sub p3BtnDeleteSlave_Click(sender As Object, e As EventArgs) Handles p3BtnDeleteSlave.Click
        Dim dRow As InputSignalRow
        dRow = p3ViewInputSignals.GetFocusedRow()

        If dRow Is Nothing Then Return
        ' As on page 5, only an explicit No keeps the input signal.
        If GlobalFunctions.MsgBox(Translate._T("Möchten Sie das Eingangssignal wirklich entfernen?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Question, Me) = DialogResult.No Then Return
        P2CurrentExpression.EvalStates.Remove(dRow.EvalState)
        p3ReloadInputSignals()
    End Sub

    Private Sub p4SelectSlave_Click(sender As Object, e As EventArgs) Handles p4SelectSlave.Click
        Dim frmSelection As New ControlRuleTierSelectForm()
        ' A Nothing tag and Nothing validator are passed, so no validation tag is given for picks
        ' made from the code editor.
        Dim selection As TierSelectionResult = _
            frmSelection.ShowDialog( _
                ControlRuleTierSelectForm.DialogModeEnum.SlaveTierState, _
                ControlRuleTierSelectForm.SlaveFilterEnum.None, _
                Nothing, _
                Nothing, _
                Nothing, _
                Me _
            )
        If selection Is Nothing Then Return

        ' Builds a token such as Slave("X1").Tier2.<state function>, using the slave's MacId, the
        ' tier number and the function name for the chosen state.
        Dim code As String = _
            Translate._C("Slave(""") + selection.SlaveInfo.MacId + Translate._C(""").Tier") + _
            selection.Pos.ToString() + "." + _
            DTOToolBox.ControlRule.GetStateFunctionName(selection.State)

        p4InsertCode(code)
        p4TxtRule.Focus()
    End Sub

    ''' <summary>
    ''' Replaces the selection with code and pads it with a space wherever the neighbouring
    ''' character is not one. With text "AB", the caret at 1 and code "OR", the previous char 'A'
    ''' gives " OR" and the next char 'B' gives " OR ", producing "A OR B".
    ''' </summary>
    Private Sub p4InsertCode(ByVal code As String)
        Dim selectionStart As Integer = p4TxtRule.SelectionStart
        Dim selectionLength As Integer = p4TxtRule.SelectionLength

        'Check if previous char is a space
        'If not, add a space
        If selectionStart > 0 Then
            If p4TxtRule.Text.Substring(selectionStart - 1, 1) <> Translate._C(" ") Then
                code = Translate._C(" ") + code
            End If
        End If
        ' The next character is the one after the selection, so selected text that is replaced is
        ' not checked.
        If selectionStart + selectionLength < p4TxtRule.Text.Length Then
            If p4TxtRule.Text.Substring(selectionStart + selectionLength, 1) <> Translate._C(" ") Then
                code += Translate._C(" ")
            End If
        End If

        p4TxtRule.SelectedText = code
    End Sub

    Private Sub p3ViewInputSignals_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles p3ViewInputSignals.FocusedRowChanged
        ' Changing the focused input signal refreshes the dialog state through SetDialogState.
        SetDialogState()
    End Sub

    Private Sub p5ViewSlaveControlTiers_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles p5ViewSlaveControlTiers.FocusedRowChanged
        ' Focus changes in the tier grid refresh the dialog state in the same way as on page 3.
        SetDialogState()
    End Sub

#End Region
End Class
