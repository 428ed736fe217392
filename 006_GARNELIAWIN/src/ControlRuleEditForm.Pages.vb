' Runs a multi-page dialog for creating or editing a control rule. The Back/Close and Next/Save
' handlers choose the next page from CurrentPage, DialogMode and the operator focused on the
' operator page. Each page's Save function validates its controls and returns False, after a
' message, to keep the user on the page. Otherwise it writes into the shared P2CurrentExpression
' and RuleDefinition. LoadPage fills the target panel, sets the buttons, resizes and recentres the
' form, and shows only that panel before updating CurrentPage. The rule reaches gService either
' from the result page in the wizard or from the properties page otherwise.
Partial Public Class ControlRuleEditForm
    Inherits Form

    ''' <summary>
    ''' Back/Close handler: the intro and properties pages cancel the dialog, and the other pages
    ''' step back. Outside the wizard, the operator and output-tier pages return straight to the
    ''' properties page instead of walking the wizard chain.
    ''' </summary>
    Private Sub grpClose_Click(sender As Object, e As EventArgs) Handles grpClose.Click
        Select Case CurrentPage
            Case PageEnum.Page1Intro
                DialogResult = DialogResult.Cancel
                Close()
            Case PageEnum.Page2Operator
                If DialogMode = DialogModeEnum.NewWizard Then
                    LoadPage(PageEnum.Page1Intro)
                Else
                    LoadPage(PageEnum.Page6Properties)
                End If
            Case PageEnum.Page3Input
                LoadPage(PageEnum.Page2Operator)
            Case PageEnum.Page4RuleCode
                LoadPage(PageEnum.Page2Operator)
            Case PageEnum.Page5SlaveControlTiers
                If DialogMode = DialogModeEnum.NewWizard Then
                    ' Passing False skips the at-least-one-output check, so the tiers picked so
                    ' far are kept when stepping back even if none are selected yet.
                    SavePage5SlaveControlTiers(False)
                    ' GetSelectedOperator is Nothing when no operator row is focused; the
                    ' comparisons are then not True, so that case lands in Case Else and throws.
                    Select Case GetSelectedOperator
                        Case RuleOperatorTypeEnum.[And], RuleOperatorTypeEnum.[Or], RuleOperatorTypeEnum.Nor
                            LoadPage(PageEnum.Page3Input)
                        Case RuleOperatorTypeEnum.Code
                            LoadPage(PageEnum.Page4RuleCode)
                        Case Else
                            Throw New ArgumentException
                    End Select
                Else
                    LoadPage(PageEnum.Page6Properties)
                End If
            Case PageEnum.Page6Properties
                DialogResult = DialogResult.Cancel
                Close()
            Case PageEnum.Page7Result
                ' The result page returns to the output-tier page, whose Next then re-validates
                ' the tiers.
                LoadPage(PageEnum.Page5SlaveControlTiers)
            Case Else
                Throw New ArgumentException
        End Select
    End Sub

    ''' <summary>
    ''' Next/Save handler: every page saves its inputs first and stays where it is whenever that
    ''' save returns False.
    ''' </summary>
    Private Sub grpNext_Click(sender As Object, e As EventArgs) Handles grpNext.Click
        Select Case CurrentPage
            Case PageEnum.Page1Intro
                ' The expression being edited is fetched before the operator page is loaded,
                ' because LoadPage2Operator reads its OperatorType to preselect a row.
                P2CurrentExpression = GetExpression(ExpressionEditMode, True, True)
                LoadPage(PageEnum.Page2Operator)
            Case PageEnum.Page2Operator
                If Not SavePage2Operator() Then Exit Sub
                Select Case GetSelectedOperator
                    ' And/Or/Nor expressions are built from selected input signals, while Code
                    ' expressions are typed as free text on the rule-code page.
                    Case RuleOperatorTypeEnum.[And], RuleOperatorTypeEnum.[Or], RuleOperatorTypeEnum.Nor
                        LoadPage(PageEnum.Page3Input)
                    Case RuleOperatorTypeEnum.Code
                        LoadPage(PageEnum.Page4RuleCode)
                    Case Else
                        Throw New ArgumentException
                End Select
            Case PageEnum.Page3Input
                If Not SavePage3Input() Then Exit Sub
                If DialogMode = DialogModeEnum.NewWizard Then
                    LoadPage(PageEnum.Page5SlaveControlTiers)
                Else
                    LoadPage(PageEnum.Page6Properties)
                End If
            Case PageEnum.Page4RuleCode
                If Not SavePage4RuleCode() Then Exit Sub
                If DialogMode = DialogModeEnum.NewWizard Then
                    LoadPage(PageEnum.Page5SlaveControlTiers)
                Else
                    LoadPage(PageEnum.Page6Properties)
                End If
            Case PageEnum.Page5SlaveControlTiers
                If Not SavePage5SlaveControlTiers(True) Then Exit Sub
                If DialogMode = DialogModeEnum.NewWizard Then
                    LoadPage(PageEnum.Page7Result)
                Else
                    LoadPage(PageEnum.Page6Properties)
                End If
            Case PageEnum.Page6Properties
                If Not SavePage6PropertiesToService() Then Exit Sub
                Close()
            Case PageEnum.Page7Result
                If Not SavePage7Result() Then Exit Sub
                ' After the wizard saved the rule, switching DialogMode to EditRule makes the
                ' later properties save pass False as the second argument of Control_SaveRule, and
                ' makes Back from the properties pages go to the properties page.
                If p7ChkAdvancedOptions.Checked Then
                    DialogMode = DialogModeEnum.EditRule
                    LoadPage(PageEnum.Page6Properties)
                Else
                    Close()
                End If
            Case Else
                Throw New ArgumentException
        End Select
    End Sub

    ''' <summary>
    ''' Copies the operator type of the focused grid row onto the current expression; with no
    ''' focused row the user is warned and stays on the page.
    ''' </summary>
    Private Function SavePage2Operator() As Boolean
        Dim selectedRuleType As RuleTypeRow = p2ViewRuleType.GetFocusedRow
        If selectedRuleType Is Nothing Then
            MsgBox(Translate._T("Bitte wählen Sie eine Logikfunktion aus."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return False
        End If

        P2CurrentExpression.OperatorType = selectedRuleType.OperatorType

        Return True
    End Function

    Private Function SavePage3Input() As Boolean
        ' CType turns an empty editor value (Nothing) into 0, so a blank delay passes the
        ' negativity check below as zero.
        Dim delay As Integer = CType(p3DelayValue.EditValue, Integer)

        If P2CurrentExpression.EvalStates.Count <= 0 Then
            MsgBox(Translate._T("Bitte geben Sie mind. 1 Eingangssignal an."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return False
        End If

        If delay < 0 Then
            MsgBox(Translate._T("Die Verzögerungszeit darf nicht negativ sein!"), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return False
        End If

        P2CurrentExpression.MinStateDuration = delay
        ' The code string is regenerated from operator, signals and delay, so it always matches
        ' the structured fields just set.
        P2CurrentExpression.Code = DTOToolBox.ControlRule.GetExpressionCode(P2CurrentExpression)
        SaveCurrentExpression()

        Return True
    End Function

    Private Function SavePage4RuleCode() As Boolean
        If p4TxtRule.Text.Trim = "" Then
            MsgBox(Translate._T("Bitte geben Sie eine Logikfunktion ein."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return False
        End If

        ' Any warning returned by the service blocks the step: the warnings are shown in their own
        ' dialog and the user stays on the code page to correct the text.
        Dim rulewarnings As String() = gService.Control_GetRuleWarnings(p4TxtRule.Text)
        If rulewarnings.Count > 0 Then
            Dim ruleCodeWarningDlg As New ControlRuleCodeWarningForm
            ruleCodeWarningDlg.ShowDialog(rulewarnings, Me)
            Return False
        End If

        P2CurrentExpression.OperatorType = RuleOperatorTypeEnum.Code
        P2CurrentExpression.Code = p4TxtRule.Text
        ' Free-text code carries no delay of its own, so any delay left over from a previous
        ' And/Or/Nor setup is reset to 0.
        P2CurrentExpression.MinStateDuration = 0
        SaveCurrentExpression()

        Return True
    End Function

    Private Function SavePage5SlaveControlTiers(validateData As Boolean) As Boolean
        If validateData Then
            If P5CurrentSwitchTiers.Count = 0 Then
                MsgBox(Translate._T("Bitte geben Sie mind. 1 Ausgangssignal an."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                Return False
            End If
        End If

        RuleDefinition.SwitchTiers = P5CurrentSwitchTiers

        ' The check box selects underlying value 1 or 0 of ExpressionEditModeEnum; SavePage7Result
        ' compares the result with Blink to decide which expression slot receives the wizard's
        ' expression.
        NewWizardExpressionMode = CType(If(p5ChkSignalTypeBlink.Checked, 1, 0), ExpressionEditModeEnum)
        Return True
    End Function

    ''' <summary>
    ''' Stores the current expression in the Solid or Blink slot of the rule according to the mode
    ''' being edited; any other mode throws.
    ''' </summary>
    Private Sub SaveCurrentExpression()
        If Me.ExpressionEditMode = ExpressionEditModeEnum.Solid Then
            RuleDefinition.SolidExpression = P2CurrentExpression
        ElseIf Me.ExpressionEditMode = ExpressionEditModeEnum.Blink Then
            RuleDefinition.BlinkExpression = P2CurrentExpression
        Else
            Throw New ArgumentException
        End If
    End Sub

    ''' <summary>
    ''' Copies the property fields without checks; SavePage6PropertiesToService validates the name
    ''' before calling it.
    ''' </summary>
    Private Sub SavePage6Properties()
        RuleDefinition.Name = p6TxtName.Text.Trim
        RuleDefinition.Enabled = p6ChkRuleEnabled.Checked
        RuleDefinition.PreferBlink = p6OptPreferBlink.Checked
    End Sub

    ''' <summary>
    ''' Order matters: name check, blink capability check, copying of the fields, conflict check,
    ''' then the service save, so a failed check leaves RuleDefinition's name, enabled and
    ''' preference fields untouched.
    ''' </summary>
    Private Function SavePage6PropertiesToService() As Boolean
        If p6TxtName.Text.Trim = "" Then
            MsgBox(Translate._T("Bitte vergeben Sie einen Namen für diese Regel."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            p6TxtName.Focus()
            Return False
        End If

        ' Tier blink capability only matters when the rule has a blink expression; solid-only
        ' rules skip the check.
        If RuleDefinition.BlinkExpression IsNot Nothing Then
            If Not CheckAllSwitchTiersCanBlink() Then
                Return False
            End If
        End If

        SavePage6Properties()

        If RuleDefinition.Enabled Then
            ' If the service reports a tier of this rule already in use, the user may still save,
            ' but the rule is then stored disabled; declining keeps the dialog on the properties
            ' page.
            If gService.Control_AnySwitchTierUsed(RuleDefinition.SwitchTiers.ToArray, RuleDefinition.Id) Then
                If MsgBox(Translate._T("Die Regel kann nicht aktiviert werden, weil ein Ausgangssignal dieser Regel bereits durch eine andere aktivierte Regel gesteuert wird." & vbNewLine & vbNewLine &
                                       "Möchten Sie die Regel trotzdem speichern?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me) <> DialogResult.Yes Then
                    Return False
                End If
                RuleDefinition.Enabled = False
            End If
        End If

        Try
            ' The second argument is True in every mode except EditRule. A UserMessageException
            ' shows its text and keeps the dialog open; other exceptions are not caught here.
            gService.Control_SaveRule(RuleDefinition, DialogMode <> DialogModeEnum.EditRule)
        Catch ex As UserMessageException
            MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Returns at the first tier whose slave cannot blink, with the user's answer, so the question
    ''' is asked at most once and later tiers go unchecked. Tiers whose slave config is not found
    ''' are skipped.
    ''' </summary>
    Private Function CheckAllSwitchTiersCanBlink() As Boolean
        For Each switchTier As DTO.ControlRuleSwitchTier In RuleDefinition.SwitchTiers
            Dim slave As DTO.SlaveInfo = gService.GetSlaveConfigById(switchTier.SlaveId)
            If slave Is Nothing Then
                'should not happen: switch tiers with superseded slave config are not selectable
                ' --> current slave config should always exist
            Else
                If Not DTOToolBox.SlaveConfig.CanTierBlink(slave, switchTier.Pos) Then
                    ' Button2 is the default, so pressing Enter answers No and cancels the save.
                    If MsgBox(Translate._T("Achtung: Sie haben eine Logikfunktion für das Blinken hinterlegt, aber nicht bei allen verwendeten %slavecontrol% Stufen ist die Blinkfunktion aktiviert." & vbNewLine & vbNewLine &
                                           "Bitte konfigurieren Sie im Leitstand die Blinkfunktion für die jeweiligen Stufen." & vbNewLine & vbNewLine &
                                           "Möchten Sie die Schaltregel trotzdem speichern?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Information, Me) = DialogResult.Yes Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
        Next

        Return True
    End Function

    Private Function SavePage7Result() As Boolean
        If p7TxtNameValue.Text.Trim = "" Then
            MsgBox(Translate._T("Bitte vergeben Sie einen Namen für diese Regel."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            p7TxtNameValue.Focus()
            Return False
        End If

        ' Unlike the properties page, only the name is taken from the result page; Enabled and the
        ' other fields keep the values RuleDefinition already holds.
        RuleDefinition.Name = p7TxtNameValue.Text.Trim

        If RuleDefinition.Enabled Then
            If gService.Control_AnySwitchTierUsed(RuleDefinition.SwitchTiers.ToArray, RuleDefinition.Id) Then
                If MsgBox(Translate._T("Die Regel kann nicht aktiviert werden, weil ein Ausgangssignal dieser Regel bereits durch eine andere aktivierte Regel gesteuert wird." & vbNewLine & vbNewLine &
                                       "Möchten Sie die Regel trotzdem speichern?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me) = DialogResult.No Then
                    Return False
                End If
                ' Disabling happens on RuleDefinition before the clone below, so the saved rule
                ' and a retry both see the rule as disabled.
                RuleDefinition.Enabled = False
            End If
        End If

        ' Working on a clone means the expression swap below never touches RuleDefinition; if the
        ' save fails, a retry starts from the unswapped expressions again.
        Dim rule As DTO.ControlRule = DirectCast(RuleDefinition.Clone, DTO.ControlRule)

        ' For a blink signal chosen in the wizard, whatever expression sits in the solid slot is
        ' moved to the blink slot and the solid slot is cleared.
        If Me.DialogMode = DialogModeEnum.NewWizard And Me.NewWizardExpressionMode = ExpressionEditModeEnum.Blink Then
            rule.BlinkExpression = rule.SolidExpression
            rule.SolidExpression = Nothing
        End If

        Try
            ' On success RuleDefinition is replaced by the service's returned rule, so a following
            ' properties page works on the saved version.
            RuleDefinition = gService.Control_SaveRule(rule, DialogMode <> DialogModeEnum.EditRule)
        Catch ex As UserMessageException
            MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Nullable result: Nothing when no row is focused, otherwise that row's operator type.
    ''' </summary>
    Private Function GetSelectedOperator() As RuleOperatorTypeEnum?
        Dim item As RuleTypeRow = p2ViewRuleType.GetFocusedRow
        If item Is Nothing Then
            Return Nothing
        Else
            Return item.OperatorType
        End If
    End Function

    ''' <summary>
    ''' Shows one wizard page. Page-specific loading and button setup run first; CurrentPage is set
    ''' last so SetPageFocus targets the new page.
    ''' </summary>
    Private Sub LoadPage(page As PageEnum)
        Dim panelToBeLoaded As Panel
        Dim mustBeResizable As Boolean = False

        Select Case page
            Case PageEnum.Page1Intro
                panelToBeLoaded = page1Intro
                SetCloseButton()
                SetNextButton()
            Case PageEnum.Page2Operator
                panelToBeLoaded = page2Operator
                LoadPage2Operator()
                SetBackButton()
                SetNextButton()
            Case PageEnum.Page3Input
                panelToBeLoaded = page3Input
                LoadPage3Input()
                SetBackButton()
                SetNextButton()
            Case PageEnum.Page4RuleCode
                panelToBeLoaded = page4RuleCode
                LoadPage4RuleCode()
                SetBackButton()
                SetNextButton()
                ' Only the rule-code page is resizable and gets a minimum size; every other page
                ' uses a fixed dialog border and MinimumSize becomes an empty Size (0, 0).
                mustBeResizable = True
            Case PageEnum.Page5SlaveControlTiers
                panelToBeLoaded = page5SlaveControlTiers
                LoadPage5SlaveControlTiers()
                SetBackButton()
                SetNextButton()
            Case PageEnum.Page6Properties
                panelToBeLoaded = page6Properties
                LoadPage6Properties()
                SetCloseButton()
                SetSaveButton()
            Case PageEnum.Page7Result
                panelToBeLoaded = page7Result
                p7TxtNameValue.Text = RuleDefinition.Name
                SetBackButton()
                SetSaveButton()
            Case Else
                Throw New ArgumentException
        End Select

        If mustBeResizable Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        End If

        If page = PageEnum.Page4RuleCode Then
            Me.MinimumSize = New Size(1068, 413)
        Else
            Me.MinimumSize = Nothing
        End If

        panelToBeLoaded.Location = New Point(0, 0)

        Dim oldClientSize As Size = Me.ClientSize

        ' The client area is the page panel plus the bottom button strip.
        Dim newClientSize As New Size(panelToBeLoaded.Width, panelToBeLoaded.Height + panBottom.Height)

        ' Shifts the form by half the size change to keep its centre fixed. Example: from 600×400
        ' to 500×300 moves it 50 right and 50 down; a width change of 101 gives 50.5, which CInt
        ' rounds to 50 (rounding to even).
        Me.Location = New Point(CInt(Me.Location.X + (oldClientSize.Width - newClientSize.Width) / 2), CInt(Me.Location.Y + (oldClientSize.Height - newClientSize.Height) / 2))

        Me.ClientSize = newClientSize

        If page = PageEnum.Page4RuleCode Then
            ' The anchor lets the code panel grow and shrink with the resizable form on this page.
            page4RuleCode.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        End If

        ' Each panel's visibility is the comparison with the requested page, so exactly one of the
        ' seven panels is shown.
        page1Intro.Visible = page = PageEnum.Page1Intro
        page2Operator.Visible = page = PageEnum.Page2Operator
        page3Input.Visible = page = PageEnum.Page3Input
        page4RuleCode.Visible = page = PageEnum.Page4RuleCode
        page5SlaveControlTiers.Visible = page = PageEnum.Page5SlaveControlTiers
        page6Properties.Visible = page = PageEnum.Page6Properties
        page7Result.Visible = page = PageEnum.Page7Result

        Me.CurrentPage = page

        SetPageFocus()
    End Sub

    ''' <summary>
    ''' Repeats the focus step once the form is on screen, since a control on a form not yet shown
    ''' cannot take focus.
    ''' </summary>
    Private Sub ControlRuleEditForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        SetPageFocus()
    End Sub

    ''' <summary>
    ''' Page1Intro has no focus target and falls through unchanged.
    ''' </summary>
    Private Sub SetPageFocus()
        Select Case Me.CurrentPage
            Case PageEnum.Page2Operator
                p2ViewRuleType.Focus()
            Case PageEnum.Page3Input
                p3ViewInputSignals.Focus()
            Case PageEnum.Page4RuleCode
                p4TxtRule.Focus()
            Case PageEnum.Page5SlaveControlTiers
                p5ViewSlaveControlTiers.Focus()
            Case PageEnum.Page6Properties
                p6TxtName.Focus()
            Case PageEnum.Page7Result
                p7TxtNameValue.Focus()
        End Select
    End Sub

    Private Sub LoadPage6Properties()
        p6TxtName.Text = RuleDefinition.Name
        p6ChkRuleEnabled.Checked = RuleDefinition.Enabled

        If RuleDefinition.PreferBlink Then
            p6OptPreferBlink.Checked = True
        Else
            p6OptPreferSolid.Checked = True
        End If

        ' The read-only summaries of tiers and both expressions are refreshed each time the
        ' properties page is loaded, reflecting edits made on the detail pages.
        p6TxtSwitchTiers.Text = GetSwitchTiersText(RuleDefinition)
        p6TxtSolidRule.Text = GetExpressionText(RuleDefinition.SolidExpression)
        p6TxtBlinkRule.Text = GetExpressionText(RuleDefinition.BlinkExpression)
    End Sub

    Private Sub LoadPage2Operator()
        Dim rules As IList(Of RuleTypeRow) = p2GrdRuleType.DataSource

        ' SingleOrDefault throws if two rows share the operator type; with no match the grid's
        ' focus is left as it was.
        Dim selectedOperator As RuleTypeRow = rules.Where(Function(qItem) qItem.OperatorType = P2CurrentExpression.OperatorType).SingleOrDefault
        If Not selectedOperator Is Nothing Then
            ' The list index is converted to a grid row handle, since the view's row order and
            ' handles need not equal data source positions.
            p2ViewRuleType.FocusedRowHandle = p2ViewRuleType.GetRowHandle(rules.IndexOf(selectedOperator))
        End If

        If DialogMode = DialogModeEnum.NewWizard Then
            p2Title.Text = Translate._T("Logikfunktion")
        Else
            p2Title.Text = Translate._T("Logikfunktion für %1", GetExpressionModeText(Me.ExpressionEditMode))
        End If
    End Sub

    ''' <summary>
    ''' Any mode other than Solid yields the blink text.
    ''' </summary>
    Private Function GetExpressionModeText(mode As ExpressionEditModeEnum) As String
        If mode = ExpressionEditModeEnum.Solid Then
            Return Translate._T("Dauerleuchten")
        Else
            Return Translate._T("Blinken")
        End If
    End Function

    Private Sub LoadPage3Input()
        If DialogMode = DialogModeEnum.NewWizard Then
            p3Title.Text = Translate._T("Eingangssignale für %1-Logikfunktion", Util.GetRuleOperatorString(P2CurrentExpression.OperatorType))
        Else
            p3Title.Text = Translate._T("Eingangssignale für %1-Logikfunktion - %2", Util.GetRuleOperatorString(P2CurrentExpression.OperatorType), GetExpressionModeText(Me.ExpressionEditMode))
        End If
        p3Description.Text = Translate._T("Bitte wählen Sie die Eingangssignale aus, die in der Schaltregel mit %1 verknüpft werden sollen.", Util.GetRuleOperatorString(P2CurrentExpression.OperatorType))

        ' The simulator previews how the chosen operator combines the input signals.
        p3RuleSimulator.SimulatedOperator = P2CurrentExpression.OperatorType

        ' The delay editor is initialised from the expression, so returning to this page shows the
        ' saved delay.
        p3DelayValue.EditValue = P2CurrentExpression.MinStateDuration
        p3ReloadInputSignals()
    End Sub

    ''' <summary>
    ''' Rebuilds the input-signal grid while trying to keep the focused row at the same data source
    ''' index.
    ''' </summary>
    Private Sub p3ReloadInputSignals()
        Dim selectedRowIndex As Integer = p3ViewInputSignals.GetFocusedDataSourceRowIndex

        Dim inputSignalDataSource As List(Of InputSignalRow) = GetInputSignalDataSource()
        p3GrdInputSignals.DataSource = inputSignalDataSource

        ' Focus is restored only while the old index still exists. Example: focused index 3 and a
        ' new list of 2 rows skips the restore.
        If inputSignalDataSource.Count > selectedRowIndex Then
            p3ViewInputSignals.FocusedRowHandle = p3ViewInputSignals.GetRowHandle(selectedRowIndex)
        End If
    End Sub

End Class
