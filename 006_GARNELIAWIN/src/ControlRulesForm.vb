' Shows the control rules from gService as rows in a grid and rebuilds the whole list whenever a
' rule-changed event arrives, keeping the focused rule and scroll position across each rebuild.
' Ribbon buttons, context-menu entries, double-click and Ctrl+D all act on the focused row: edit,
' new and duplicate open ControlRuleEditForm, while enable, disable and delete confirm first and
' then call the service. The public CanItem functions let the main form decide which ribbon
' buttons are usable, and ReloadCurrentRow asks it to re-query them whenever the focus changes.
' The grid layout is saved to a file in the local app data folder; it is restored in the
' constructor before the first load and written back on close together with the window position.
' The constructor subscribes to the rule-changed event, and closing the form unsubscribes.
Imports System.IO
Imports GARNELIA.WIN.Client

Public Class ControlRulesForm

    ''' <summary>
    ''' URL template whose {VERSION} and {LANG} placeholders are replaced once in the constructor,
    ''' so afterwards the field holds the final link opened by the hint label.
    ''' </summary>
    Private CONTROL_WEBSITE As String = Translate._C("http://www.vendor.example/win/control/v_{VERSION}/l_{LANG}/")

    ''' <summary>
    ''' Flat copy of one DTO.ControlRuleState built by GetDataSource; the grid binds to its
    ''' properties, including the computed read-only ones. Rows are never updated in place: each
    ''' reload builds a new list.
    ''' </summary>
    Private Class ControlRuleRow
        Public Property Id As Integer
        Public Property Name As String
        Public Property Enabled As Boolean
        Public Property Definition As DTO.ControlRule
        Public Property Result As SlaveTierState
        Public Property TransmissionState As SlaveControlRuleTransmissionState
        Public Property CompileState As SlaveControlRuleCompileState

        ''' <summary>
        ''' A disabled rule shows no result text; otherwise the result state is turned into a
        ''' display name using the client settings.
        ''' </summary>
        Public ReadOnly Property ResultText() As String
            Get
                If Enabled = False Then Return ""
                Return Util.GetStateDisplayName(Result, gService.GetClientSetting(True))
            End Get
        End Property

        ''' <summary>
        ''' A compile error wins over any transmission state. Both transmission error states share
        ''' the delete icon, and unknown states get a transparent image so the cell stays blank.
        ''' </summary>
        Public ReadOnly Property StateImage() As Image
            Get
                If IsCompileErrorState() Then
                    Return UIImageCache.Instance.Delete16x16
                Else
                    Select Case TransmissionState
                        Case SlaveControlRuleTransmissionState.Success
                            Return UIImageCache.Instance.Ok16x16
                        Case SlaveControlRuleTransmissionState.Transmitting
                            Return UIImageCache.Instance.Hourglass16x16
                        Case SlaveControlRuleTransmissionState.ErrorTransmission
                            Return UIImageCache.Instance.Delete16x16
                        Case SlaveControlRuleTransmissionState.ErrorBlinkConfig
                            Return UIImageCache.Instance.Delete16x16
                        Case Else
                            Return UIImageCache.Instance.Transparent10x10
                    End Select
                End If
            End Get
        End Property

        ''' <summary>
        ''' Transmission messages take precedence over the compile state; for example, a rule that
        ''' is Transmitting but also has a compile error shows only the transmitting text.
        ''' </summary>
        Public ReadOnly Property CompileStateText() As String
            Get
                If TransmissionState = SlaveControlRuleTransmissionState.Transmitting Then Return Translate._T("Der neue Zustand wird an %slavecontrol% übermittelt.")
                If TransmissionState = SlaveControlRuleTransmissionState.ErrorTransmission Then Return Translate._T("Es ist mind. ein Verbindungsfehler zu einem %slavecontrol% aufgetreten. Der neue Zustand konnte nicht an alle %slavecontrol% übermittelt werden.")
                If TransmissionState = SlaveControlRuleTransmissionState.ErrorBlinkConfig Then Return Translate._T("Bei mind. einer Stufe ist der Blinkzustand nicht konfiguriert. Der neue Zustand konnte nicht an alle %slavecontrol% übermittelt werden.")

                Select Case CompileState
                    ' Empty on purpose: Success must not reach Case Else, so it falls through to
                    ' the empty string below.
                    Case SlaveControlRuleCompileState.Success

                    Case SlaveControlRuleCompileState.DisabledRule
                        Return Translate._T("Die Regel ist deaktiviert.")
                    Case Else
                        Return Translate._T("Die Regel kann nicht verarbeitet werden. Bitte überprüfen Sie die Konfiguration der Regel.")
                End Select
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Anything other than Success or DisabledRule counts as an error, so a disabled rule is
        ''' never marked with the error icon.
        ''' </summary>
        Private Function IsCompileErrorState() As Boolean
            Return Not CompileState = SlaveControlRuleCompileState.Success And Not CompileState = SlaveControlRuleCompileState.DisabledRule
        End Function
    End Class

    Public Sub New()
        InitializeComponent()

        ' The label text is translated before it is shown or used to place the grid.
        Translate.TranslateProperty(lblControlSlaveRequired.Text)

        CONTROL_WEBSITE = CONTROL_WEBSITE.Replace(Translate._C("{VERSION}"), Util.GetAppVersion())
        CONTROL_WEBSITE = CONTROL_WEBSITE.Replace(Translate._C("{LANG}"), Util.GetHyperlinkLanguage())

        ' The hint is shown only when no WinControl slave is configured. The grid then starts
        ' below the label, offset by twice the label's Top plus its Height; with Top 8 and Height
        ' 13 that is 29, leaving the same gap below the label as above it.
        If gService.GetAllSlavesConfig(DeviceTypeFilter.WinControl).ToList().Any Then
            lblControlSlaveRequired.Visible = False
            grdOverview.Location = New Point(0, 0)
        Else
            lblControlSlaveRequired.Visible = True
            grdOverview.Location = New Point(0, 2 * lblControlSlaveRequired.Top + lblControlSlaveRequired.Height)
        End If
        ' Size is derived from the grid's new position, so the grid fills the client area to its
        ' right and bottom edges in both cases.
        grdOverview.Size = New Size(ClientRectangle.Width - grdOverview.Left, ClientRectangle.Height - grdOverview.Top)

        ' The saved layout is restored before the first data load, and the subscription comes last
        ' so events only trigger reloads once the grid is filled.
        LoadSavedConfig()
        ReloadGrid()
        gEventService.Subscribe(New Events.RuleChangedEvent(AddressOf RuleChangedEvent))
    End Sub

    ''' <summary>
    ''' A missing file leaves the default layout. A read failure is logged rather than raised, and
    ''' the stream is closed in Finally either way.
    ''' </summary>
    Private Sub LoadSavedConfig()
        If File.Exists(GetViewRulesConfigFile()) Then
            Dim aStreamRestore As FileStream = New FileStream(GetViewRulesConfigFile(), FileMode.Open, FileAccess.Read)

            Try
                viewRules.RestoreLayoutFromStream(aStreamRestore)
            Catch ex As Exception
                Log.Error(Translate._P("Die Einstellungen konnten aus der Datei '%1' nicht geladen werden", GetViewRulesConfigFile()), ex)
            Finally
                aStreamRestore.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Order is window position, unsubscribe, then layout. FileMode.Create overwrites the previous
    ''' layout file, and any failure is rethrown.
    ''' </summary>
    Private Sub ControlRulesForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Configuration.SaveWindowPos(Me)

            gEventService.Unsubscribe(New Events.RuleChangedEvent(AddressOf RuleChangedEvent))

            Dim aStreamSave As FileStream = New FileStream(GetViewRulesConfigFile(), FileMode.Create, FileAccess.Write)
            viewRules.SaveLayoutToStream(aStreamSave)
            aStreamSave.Close()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Load and save both use this path, so the layout file is shared by every instance of this
    ''' form.
    ''' </summary>
    Private Function GetViewRulesConfigFile() As String

        Return System.IO.Path.Combine(Configuration.LocalAppDataDir, Translate._C("viewRules.cfg"))

    End Function

    ''' <summary>
    ''' The event can arrive on another thread. In that case the method invokes itself on the UI
    ''' thread, where the second call takes the Else branch. If the form is already disposed, the
    ''' ObjectDisposedException is dropped.
    ''' </summary>
    Private Sub RuleChangedEvent()
        If InvokeRequired Then
            Try
                Invoke(New Events.Delegates.RuleChanged(AddressOf RuleChangedEvent))
            Catch ex As ObjectDisposedException
                ' Safe ignore
            End Try
        Else
            ReloadGrid()
        End If
    End Sub

    ''' <summary>
    ''' Remembers the focused rule and the top visible row, swaps in a fresh list, then refocuses
    ''' the row with the same Id. If that rule no longer exists, sel stays Nothing and focus is left
    ''' to the grid. IgnoreFocusChanged silences the FocusedRowChanged events raised while
    ''' rebinding, so the ribbon is refreshed only once, at the end.
    ''' </summary>
    Private Sub ReloadGrid()
        Dim sel As ControlRuleRow = Nothing
        Dim selRule As ControlRuleRow = Nothing
        Dim topRowHandle As Integer = viewRules.TopRowIndex

        selRule = GetSelectedControlRule()

        IgnoreFocusChanged = True

        Dim dataSource As List(Of ControlRuleRow) = GetDataSource()
        If selRule IsNot Nothing Then
            ' SingleOrDefault throws if two rows share an Id, so the Ids from the service must be
            ' unique.
            sel = dataSource.Where(Function(qItem) qItem.Id = selRule.Id).SingleOrDefault()
        End If

        grdOverview.DataSource = dataSource
        viewRules.TopRowIndex = topRowHandle
        ' IndexOf gives the position in the list, and GetRowHandle maps that data source index to
        ' the grid's row handle, which can differ when the grid is sorted.
        If sel IsNot Nothing Then viewRules.FocusedRowHandle = viewRules.GetRowHandle(dataSource.IndexOf(sel))

        IgnoreFocusChanged = False
        ReloadCurrentRow()
    End Sub

    Private Function GetDataSource() As List(Of ControlRuleRow)
        Dim aList As List(Of ControlRuleRow) = New List(Of ControlRuleRow)()

        ' Rows appear in the order the service returns the rule states, until the grid's own
        ' sorting applies.
        For Each rule As DTO.ControlRuleState In gService.Control_GetAllRuleStates()
            Dim r As ControlRuleRow = New ControlRuleRow
            r.Id = rule.Id
            r.Name = rule.Name
            r.Definition = rule.Definition
            r.Enabled = rule.Enabled
            r.Result = rule.Result
            r.TransmissionState = rule.TransmissionState
            r.CompileState = rule.CompileState
            aList.Add(r)
        Next

        Return aList
    End Function

    ''' <summary>
    ''' Opens the link with the system's default handler; any failure is shown to the user together
    ''' with the link.
    ''' </summary>
    Private Sub lblControlSlaveRequired_Click(sender As Object, e As EventArgs) Handles lblControlSlaveRequired.Click
        Try
            Process.Start(CONTROL_WEBSITE)
        Catch ex As Exception
            GlobalFunctions.MsgBox(Translate._T("Fehler beim Aufruf der Website: '%1'", CONTROL_WEBSITE), vbExclamation, gsAppTitle)
        End Try
    End Sub

    ''' <summary>
    ''' HitPoint is in grid coordinates and is converted to screen coordinates for the popup. A
    ''' click outside a row cell passes Nothing, which leaves only the "new" entries usable.
    ''' </summary>
    Private Sub viewRules_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles viewRules.PopupMenuShowing
        Dim p As Point = grdOverview.PointToScreen(e.HitInfo.HitPoint)
        If e.HitInfo.InRowCell = False Then
            ShowOrderPopupMenu(Nothing, p)
        Else
            ShowOrderPopupMenu(GetSelectedControlRule(), p)
        End If
    End Sub

    Private Sub mnuCtxRuleNewWizard_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuCtxRuleNewWizard.ItemClick
        RibbonNewWizardPressed()
    End Sub

    Private Sub mnuCtxRuleNewExpert_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuCtxRuleNewExpert.ItemClick
        RibbonNewPressed()
    End Sub

    Private Sub mnuCtxRuleEnable_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuCtxRuleEnable.ItemClick
        RibbonEnablePressed()
    End Sub

    Private Sub mnuCtxRuleDisable_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuCtxRuleDisable.ItemClick
        RibbonDisablePressed()
    End Sub

    Private Sub mnuCtxRuleEdit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuCtxRuleEdit.ItemClick
        RibbonEditPressed()
    End Sub

    Private Sub mnuCtxRuleDuplicate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuCtxRuleDuplicate.ItemClick
        RibbonCopyPressed()
    End Sub

    Private Sub mnuCtxRuleDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuCtxRuleDelete.ItemClick
        RibbonDeletePressed()
    End Sub

    Private Sub ControlRulesForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Ctrl+D duplicates the focused rule, the same as the Duplicate menu entry.
        If e.Control And e.KeyCode = Keys.D Then RibbonCopyPressed()
    End Sub

    ''' <summary>
    ''' Everything row-specific is disabled first and then enabled only for a rule. Enable and
    ''' Disable are mutually exclusive through the Enabled flag, and the two "new" entries are never
    ''' touched, so they stay usable.
    ''' </summary>
    Private Sub ShowOrderPopupMenu(rule As ControlRuleRow, p As Point)
        mnuCtxRuleEnable.Enabled = False
        mnuCtxRuleDisable.Enabled = False
        mnuCtxRuleEdit.Enabled = False
        mnuCtxRuleDuplicate.Enabled = False
        mnuCtxRuleDelete.Enabled = False
        If rule IsNot Nothing Then
            mnuCtxRuleEnable.Enabled = rule.Enabled = False
            mnuCtxRuleDisable.Enabled = rule.Enabled = True
            mnuCtxRuleEdit.Enabled = True
            mnuCtxRuleDuplicate.Enabled = True
            mnuCtxRuleDelete.Enabled = True
        End If

        RulesPopupMenu.ShowPopup(p)
    End Sub

    ''' <summary>
    ''' Disabled rules are drawn in gray. Handles that do not map to a ControlRuleRow are left
    ''' unstyled.
    ''' </summary>
    Private Sub viewRules_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles viewRules.RowStyle
        Dim rule As ControlRuleRow = TryCast(viewRules.GetRow(e.RowHandle), ControlRuleRow)
        If rule Is Nothing Then Exit Sub
        If rule.Enabled = False Then
            e.Appearance.ForeColor = Color.Gray
        End If
    End Sub

    ''' <summary>
    ''' Skipped while ReloadGrid rebinds; ReloadGrid refreshes the ribbon itself at the end.
    ''' </summary>
    Private Sub viewRules_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles viewRules.FocusedRowChanged
        If IgnoreFocusChanged Then Return
        ReloadCurrentRow()
    End Sub

    ''' <summary>
    ''' The cursor is converted to grid client coordinates so only a double-click inside a row cell
    ''' opens the editor; headers and empty space are ignored.
    ''' </summary>
    Private Sub viewRules_DoubleClick(sender As Object, e As EventArgs) Handles viewRules.DoubleClick
        Dim aPoint As Point = viewRules.GridControl.PointToClient(Cursor.Position)
        Dim hit As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = viewRules.CalcHitInfo(aPoint)
        If hit.InRowCell Then
            RibbonEditPressed()
        End If
    End Sub

    ''' <summary>
    ''' The main form calls back into the CanItem functions below to set the ribbon button states.
    ''' </summary>
    Private Sub ReloadCurrentRow()
        gfMain.ReloadRibbonState()
    End Sub

    ''' <summary>
    ''' Each check depends only on the focused row: no row means false, and the enabled flag picks
    ''' between enable and disable.
    ''' </summary>
    Public Function CanItemDisable() As Boolean
        Dim rule As ControlRuleRow = GetSelectedControlRule()
        If rule Is Nothing Then Return False
        Return rule.Enabled
    End Function

    Public Function CanItemEnable() As Boolean
        Dim rule As ControlRuleRow = GetSelectedControlRule()
        If rule Is Nothing Then Return False
        Return rule.Enabled = False
    End Function

    Public Function CanItemEdit() As Boolean
        Return GetSelectedControlRule() IsNot Nothing
    End Function

    Public Function CanItemDelete() As Boolean
        Return GetSelectedControlRule() IsNot Nothing
    End Function

    Public Function CanItemCopy() As Boolean
        Return GetSelectedControlRule() IsNot Nothing
    End Function

    Public Function CanItemNewWizard() As Boolean
        Return True
    End Function

    Public Function CanItemAdd() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' GetFocusedRow returns Object, which is converted to ControlRuleRow; the result is Nothing
    ''' when no row is focused.
    ''' </summary>
    Private Function GetSelectedControlRule() As ControlRuleRow
        Return viewRules.GetFocusedRow()
    End Function

    ''' <summary>
    ''' None of the command handlers reload the grid; within this class, ReloadGrid is called only
    ''' from the constructor and RuleChangedEvent.
    ''' </summary>
    Public Sub RibbonNewPressed()
        Dim f As ControlRuleEditForm

        f = New ControlRuleEditForm()
        f.ShowNew(Me)
    End Sub

    Public Sub RibbonNewWizardPressed()
        Dim f As ControlRuleEditForm

        f = New ControlRuleEditForm()
        f.ShowNewWizard(Me)
    End Sub

    Public Sub RibbonEditPressed()
        Dim rule As ControlRuleRow = GetSelectedControlRule()
        Dim f As ControlRuleEditForm

        If rule Is Nothing Then Exit Sub
        f = New ControlRuleEditForm()
        f.ShowEdit(rule.Id, Me)
    End Sub

    ''' <summary>
    ''' The default button is No. For an enabled rule, an extra warning says the slave keeps the
    ''' last state it was sent.
    ''' </summary>
    Public Sub RibbonDeletePressed()
        Dim res As DialogResult
        Dim msg As String

        Dim rule As ControlRuleRow = GetSelectedControlRule()

        If rule Is Nothing Then Exit Sub

        msg = Translate._T("Möchten Sie die Regel '%1' löschen?", rule.Name)
        If rule.Enabled Then msg = msg & vbNewLine & vbNewLine & Translate._T("Achtung: Wenn Sie die Regel löschen, bleibt der %slavecontrol% in dem zuletzt übermittelten Schaltzustand.")
        res = GlobalFunctions.MsgBox(msg, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Question, Me)

        If res = DialogResult.No Then Exit Sub

        gService.Control_DeleteRule(rule.Id)
    End Sub

    ''' <summary>
    ''' Refuses to enable the rule when any of its switch tiers is already used by another enabled
    ''' rule. The rule's own Id is passed as an exclusion so it never conflicts with itself.
    ''' </summary>
    Public Sub RibbonEnablePressed()
        Dim res As DialogResult
        Dim msg As String
        Dim blResult As Boolean

        Dim rule As ControlRuleRow = GetSelectedControlRule()

        If rule Is Nothing Then Exit Sub

        blResult = gService.Control_AnySwitchTierUsed(rule.Definition.SwitchTiers, New Integer() {rule.Id})

        If blResult Then
            GlobalFunctions.MsgBox(Translate._T("Die Regel kann nicht aktiviert werden, weil ein Ausgangssignal dieser Regel bereits durch eine andere aktivierte Regel gesteuert wird." & vbNewLine & vbNewLine & "Bitte kontrollieren Sie die Konfiguration der Regel."),
                                   MessageBoxButtons.OK, MessageBoxDefaultButton.Button1,
                                   MessageBoxIcon.Exclamation,
                                   Me)

        Else
            msg = Translate._T("Möchten Sie die Regel '%1' aktivieren?", rule.Name)
            res = GlobalFunctions.MsgBox(msg, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Question, Me)

            If res = DialogResult.No Then Exit Sub


            ' The rule is fetched fresh from the service instead of reusing the row's Definition
            ' snapshot, and only Enabled is changed before saving.
            Dim rule2 As DTO.ControlRule = gService.Control_GetRule(rule.Id)

            rule2.Enabled = True

            gService.Control_SaveRule(rule2, False)
        End If
    End Sub

    ''' <summary>
    ''' Disabling needs no conflict check. It always warns that the slave keeps its last state, and
    ''' it saves a freshly fetched copy with Enabled cleared.
    ''' </summary>
    Public Sub RibbonDisablePressed()
        Dim res As DialogResult
        Dim msg As String

        Dim rule As ControlRuleRow = GetSelectedControlRule()

        If rule Is Nothing Then Exit Sub

        msg = Translate._T("Möchten Sie die Regel '%1' deaktivieren?" & vbNewLine & vbNewLine & "Achtung: Wenn Sie die Regel deaktivieren, bleibt der %slavecontrol% in dem zuletzt übermittelten Schaltzustand.", rule.Name)
        res = GlobalFunctions.MsgBox(msg, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Question, Me)

        If res = DialogResult.No Then Exit Sub

        Dim rule2 As DTO.ControlRule = gService.Control_GetRule(rule.Id)
        rule2.Enabled = False

        gService.Control_SaveRule(rule2, False)
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then opens the editor in duplicate mode for the focused rule's Id.
    ''' </summary>
    Public Sub RibbonCopyPressed()
        Dim rule As ControlRuleRow = GetSelectedControlRule()
        Dim f As ControlRuleEditForm
        Dim res As DialogResult
        Dim msg As String

        If rule Is Nothing Then Exit Sub

        msg = Translate._T("Möchten Sie die Regel '%1' duplizieren?", rule.Name)
        res = GlobalFunctions.MsgBox(msg, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Question, Me)
        If res = DialogResult.No Then Exit Sub

        f = New ControlRuleEditForm()
        f.ShowDuplicate(rule.Id, Me)
    End Sub

    ''' <summary>
    ''' The window position is restored here and saved again in FormClosed.
    ''' </summary>
    Private Sub ControlRulesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' True only while ReloadGrid rebinds the grid.
    ''' </summary>
    Private Property IgnoreFocusChanged As Boolean = False
End Class
