' Drives a dialog that creates, edits or duplicates a ControlRule. Each Show method fills
' RuleDefinition, records DialogMode, sets the window title, loads a starting page and then blocks
' in ShowDialog until the form closes. The constructor prepares shared UI state once. The
' navigation helpers relabel the two footer buttons, so the same controls can act as next or save
' and as back or close depending on the page.
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Data

Partial Public Class ControlRuleEditForm
    Inherits System.Windows.Forms.Form
    Implements IValidationForm(Of TierSelectionResult)

    Private Property CurrentPage As PageEnum
    Private Property DialogMode As DialogModeEnum
    Private Property ExpressionEditMode As ExpressionEditModeEnum

    '0002041
    Private Property NewWizardExpressionMode As ExpressionEditModeEnum = ExpressionEditModeEnum.Solid

    Private Property RuleDefinition As ControlRule
    Private Property P2CurrentExpression As ControlRuleExpression
    Private Property P5CurrentSwitchTiers As List(Of ControlRuleSwitchTier)

    ''' <summary>
    ''' Translates the fixed captions, binds the rule-type grid and caps both name boxes at the same
    ''' maximum length before SetDialogState runs.
    ''' </summary>
    Public Sub New()
        mBlink = False
        InitializeComponent()

        Translate.TranslateProperty(p1Description.Text)
        Translate.TranslateProperty(p5Description.Text)
        Translate.TranslateProperty(p5ColSlaveName.Caption)
        Translate.TranslateProperty(p3ColSlaveName.Caption)
        Translate.TranslateProperty(p4SelectSlave.Text)

        p2GrdRuleType.DataSource = GetRuleTypesDataSource()
        p6TxtName.Properties.MaxLength = FieldDefinitions.MaxRuleNameLength
        p7TxtNameValue.Properties.MaxLength = FieldDefinitions.MaxRuleNameLength

        SetDialogState()
    End Sub

#Region "Show"

    ''' <summary>
    ''' Builds a default name that no existing rule uses, fetching all rules from the service once
    ''' and formatting the template with a counter that starts at 1.
    ''' </summary>
    Private Function GetNewRuleName() As String
        Dim newName As String
        Dim name As String = Translate._T("Neue Regel %1")
        Dim index As Integer = 1
        Dim rules As ControlRule() = gService.Control_GetAllRules()

        ' The loop runs at least once: if names for counters 1 and 2 already exist, the third pass
        ' yields the counter-3 name and stops.
        Do
            newName = Translate._P(name, CStr(index))
            index += 1
        Loop While rules.Where(Function(r) r.Name = newName).Count > 0

        Return newName
    End Function

    ''' <summary>
    ''' Wizard mode starts at the intro page with a fresh enabled rule, while ShowNew builds the
    ''' same rule but goes straight to the properties page.
    ''' </summary>
    Public Sub ShowNewWizard(ByVal owner As IWin32Window)
        RuleDefinition = New ControlRule()
        RuleDefinition.Enabled = True
        RuleDefinition.Name = GetNewRuleName()
        RuleDefinition.PreferBlink = True

        DialogMode = DialogModeEnum.NewWizard
        Text = Translate._T("Neue Schaltregel anlegen")
        LoadPage(PageEnum.Page1Intro)
        ShowDialog(owner)
    End Sub

    Public Sub ShowNew(ByVal owner As IWin32Window)
        RuleDefinition = New ControlRule()
        RuleDefinition.Enabled = True
        RuleDefinition.Name = GetNewRuleName()
        RuleDefinition.PreferBlink = True

        DialogMode = DialogModeEnum.NewRule
        Text = Translate._T("Neue Schaltregel anlegen")
        LoadPage(PageEnum.Page6Properties)
        ShowDialog(owner)
    End Sub

    ''' <summary>
    ''' The fetched rule is edited as it is, keeping its Id and name.
    ''' </summary>
    Public Sub ShowEdit(ByVal ruleId As Integer, ByVal owner As IWin32Window)
        RuleDefinition = gService.Control_GetRule(ruleId)

        DialogMode = DialogModeEnum.EditRule
        Text = Translate._T("Schaltregel bearbeiten")
        LoadPage(PageEnum.Page6Properties)
        ShowDialog(owner)
    End Sub

    Public Sub ShowDuplicate(ByVal ruleId As Integer, ByVal owner As IWin32Window)
        RuleDefinition = gService.Control_GetRule(ruleId)
        ' Clearing the Id and giving a fresh name keeps the copy from carrying the source rule's
        ' identity, and the dialog runs in NewRule mode, as ShowNew does.
        RuleDefinition.Id = 0
        RuleDefinition.Name = GetNewRuleName()

        DialogMode = DialogModeEnum.NewRule
        Text = Translate._T("Schaltregel duplizieren")
        LoadPage(PageEnum.Page6Properties)
        ShowDialog(owner)
    End Sub

#End Region

#Region "Navigation"

    ''' <summary>
    ''' SetNextButton and SetSaveButton both write cmpnNext, so whichever is called last decides
    ''' whether that button advances or saves.
    ''' </summary>
    Private Sub SetNextButton()
        cmpnNext.Text = Translate._T("Weiter")
        cmpnNext.TextBottom = Translate._T("Nächster Schritt")
        grpNext.Image = UIImageCache.Instance.next22xp
    End Sub

    Private Sub SetSaveButton()
        cmpnNext.Text = Translate._T("Ok")
        cmpnNext.TextBottom = Translate._T("Speichern")
        grpNext.Image = UIImageCache.Instance.Ok32x32
    End Sub

    Private Sub SetCloseButton()
        cmpnClose.Text = Translate._T("Schließen")
        cmpnClose.TextBottom = Translate._T("Abbrechen")
        grpClose.Image = UIImageCache.Instance.exit22xp1
    End Sub

    ''' <summary>
    ''' SetBackButton and SetCloseButton share cmpnClose in the same way, and both keep cancel as
    ''' the lower text.
    ''' </summary>
    Private Sub SetBackButton()
        cmpnClose.Text = Translate._T("Zurück")
        cmpnClose.TextBottom = Translate._T("Abbrechen")
        grpClose.Image = UIImageCache.Instance.previous22xp
    End Sub

#End Region

End Class
