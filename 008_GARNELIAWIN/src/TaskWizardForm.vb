' Runs a wizard dialog that creates or edits a task which launches an external program, across up
' to four pages: general data, application path and arguments, per-slave trigger settings, and an
' optional autostart page. A single DialogPage value drives everything: LoadDialogPage stores it
' and then refreshes the panels, buttons, size and header. cmdOK_Click validates the current page
' and moves forward, and cmdCancel_Click moves back or closes the dialog from the first page. The
' caller must set Task before the form loads. Slave settings are written into Task as the user
' leaves each grid row or presses Next on page 3, while name and application data are copied in
' only when the wizard finishes. The autostart page appears only when the application is not
' already set to autorun.
Imports GARNELIA.WIN.DTO
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports GARNELIA.WIN.DTO.Enumerations
Imports GARNELIA.WIN.TaskAction

Public Class TaskWizardForm
#Region " Kapselungs-Arrays "

    ''' <summary>
    ''' Aufzählung der auf dem Formular eingebundenen Dialogseiten
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum TaskWizardDialogPageEnum
        ''' <summary>
        ''' The order follows the wizard sequence. Page4AutostartCheck is reached only when
        ''' DisplayAutorunInformation is True; otherwise page 3 is the last page.
        ''' </summary>
        Page1Start
        Page2ExecuteAppData
        Page3SlaveAssignment
        Page4AutostartCheck
    End Enum

#End Region

#Region " Private Properties "

    ''' <summary>
    ''' Speichert die aktuell aktive Seite
    ''' </summary>
    ''' <remarks></remarks>
    Private Property DialogPage As TaskWizardDialogPageEnum

    ''' <summary>
    ''' Assigned once in the constructor. It is used for the client settings that supply the state
    ''' display names and for looking up slave configuration by MacId.
    ''' </summary>
    Private mServiceClient As WIN.Client.WinServiceClient

    ''' <summary>
    ''' Must be assigned before the form loads, because Load reads it to prefill the editors and
    ''' page 3 builds its grid from Task.Slaves. The wizard edits this object in place, so the
    ''' caller reads the result from it after an OK result.
    ''' </summary>
    Public Property Task As WIN.DTO.Task

    ''' <summary>
    ''' These caption fields are filled once by TranslateButtonCaptions. The Set*ButtonState helpers
    ''' copy them onto panCancel (exit or back) and panOK (next or save), so one pair of buttons
    ''' serves every page.
    ''' </summary>
    Private Property CancelButton_Text As String
    Private Property CancelButton_BottomText As String
    Private Property BackButton_Text As String
    Private Property BackButton_BottomText As String
    Private Property NextButton_Text As String
    Private Property NextBotton_BottomText As String
    Private Property SaveBotton_Text As String
    Private Property SaveBotton_BottomText As String
    Private Property FinishButton_Text As String
    Private Property FinishButton_BottomText As String
    ''' <summary>
    ''' True when autorun is not yet configured. It decides whether page 4 exists and whether page 3
    ''' shows Next or Save.
    ''' </summary>
    Private Property DisplayAutorunInformation As Boolean
    Private Property StartPageHeaderText As String
    Private Property ExecuteAppPageHeaderText As String
    Private Property SlaveAssignmentPageHeaderText As String
    Private Property AutostartCheckPageHeaderText As String

    ''' <summary>
    ''' Every page uses this same 900x650 client size.
    ''' </summary>
    Private Property DialogSize As Size = New Size(900, 650)

#End Region

#Region " Constructor "

    ''' <summary>
    ''' The help text passes through Translate._T when the field is initialised, which happens
    ''' before the constructor body runs, so SetParameterHelp can use it. The %1 and %2 markers in
    ''' the state legend are filled later in SetParameterHelp.
    ''' </summary>
    Private ReadOnly ParameterHelp As String = Translate._T("Sie können folgende Platzhalter als Parameter verwenden:" & vbCrLf &
        vbCrLf &
        "%slaveid%   ID des %slave%" & vbCrLf &
        "%name%     Bezeichnung des %slave%" & vbCrLf &
        "%time%       Datum und Uhrzeit" & vbCrLf &
        vbCrLf &
        "Zustände (0=%1, 1=An, 2=Blinkend, 3=%2)" & vbCrLf &
        "%state1%   Zustand Stufe 1" & vbCrLf &
        "%state2%   Zustand Stufe 2" & vbCrLf &
        "%state3%   Zustand Stufe 3" & vbCrLf &
        "%state4%   Zustand Stufe 4" & vbCrLf &
        vbCrLf &
        "Bezeichnungen (z.B. Betriebsbereit)" & vbCrLf &
        "%statename1%   Bezeichnung Stufe 1" & vbCrLf &
        "%statename2%   Bezeichnung Stufe 2" & vbCrLf &
        "%statename3%   Bezeichnung Stufe 3" & vbCrLf &
        "%statename4%   Bezeichnung Stufe 4" & vbCrLf &
        vbCrLf &
        "Für %performanceslave%" & vbCrLf &
        "%counter%                  Zählerstand" & vbCrLf &
        "%order-id%                  Auftrag ID" & vbCrLf &
        "%order-number%         Auftrags-Nr." & vbCrLf &
        "%order-description%    Bezeichnung" & vbCrLf &
        "%order-total%              Gesamtmenge" & vbCrLf &
        "%order-progression%:  Erfüllungsgrad")
    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal serviceClient As WIN.Client.WinServiceClient)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mServiceClient = serviceClient

        ' With no Accept/Cancel buttons and DialogResult None on both buttons, WinForms never
        ' closes the form by itself on a click, Enter or Escape. Closing happens only in the click
        ' handlers and the Escape handler, after the page logic has run.
        Me.AcceptButton = Nothing
        Me.CancelButton = Nothing
        Me.cmdCancel.DialogResult = Windows.Forms.DialogResult.None
        Me.cmdOK.DialogResult = Windows.Forms.DialogResult.None

        ' Prüfen ob der Startmodus der Anwendung auf Autorun gesetzt ist
        ' In diesem Fall wird die Information mit dem Hinweis, dass die Anwendung automatisch mit Start des
        ' Computers gestartet wird, nicht noch einmal angezeigt
        If Configuration.GetWinToApplicationAutorun() Then
            DisplayAutorunInformation = False
        Else
            DisplayAutorunInformation = True
        End If

        ' Button-Beschriftung
        TranslateButtonCaptions()

        ' Parameter-Info ist von Stufen-Config abhängig und muss übersetzt werden
        SetParameterHelp()

        Me.Icon = My.Resources.WINtoApplication_Active

        ' Sortierung nach Slave-Namen
        viewSlaveList.SortInfo.Add(colSlaveName, DevExpress.Data.ColumnSortOrder.Ascending)

        ' Translate:
        Translate.TranslateProperty(LabelControl21.Text)
        Translate.TranslateProperty(colSlaveName.Caption)

    End Sub

    ''' <summary>
    ''' Fetches the client settings and resolves the display names of the Undefined and Blink
    ''' states. These are passed to Translate._P together with the help text, whose legend contains
    ''' the %1 and %2 markers.
    ''' </summary>
    Private Sub SetParameterHelp()
        Dim cs As ClientSetting = Me.mServiceClient.GetClientSetting(True)

        ParameterHelpMemo.Text = Translate._P(Me.ParameterHelp, Util.GetStateDisplayName(SlaveTierState.Undefined, cs), Util.GetStateDisplayName(SlaveTierState.Blink, cs))
    End Sub

    ''' <summary>
    ''' Every page currently maps to DialogSize. A page value outside the four cases would leave
    ''' newSize at its zero default.
    ''' </summary>
    Private Sub SetDialogSize()
        Dim newSize As Size

        Select Case DialogPage
            Case TaskWizardDialogPageEnum.Page1Start

                newSize = Me.DialogSize

            Case TaskWizardDialogPageEnum.Page2ExecuteAppData

                newSize = Me.DialogSize

            Case TaskWizardDialogPageEnum.Page3SlaveAssignment

                newSize = Me.DialogSize

            Case TaskWizardDialogPageEnum.Page4AutostartCheck

                newSize = Me.DialogSize

        End Select

        Me.ClientSize = newSize

        ' panCancel is pinned to the left edge and panOK to the right edge. For example, with a
        ' client width of 900 and a panOK width of 120, panOK.Left becomes 780.
        Me.panCancel.Left = 15
        Me.panCancel.Top = 1

        Me.panOK.Left = newSize.Width - panOK.Width
        Me.panOK.Top = 1
    End Sub

    ''' <summary>
    ''' The exit and back states share panCancel, and the next and save states share panOK. Each
    ''' helper swaps the caption pair and the icon.
    ''' </summary>
    Private Sub SetExitButtonState()
        Me.panCancel.Text = Me.CancelButton_Text
        Me.panCancel.TextBottom = Me.CancelButton_BottomText
        Me.cmdCancel.Image = My.Resources.exit_22x22
    End Sub

    Private Sub SetPreviousButtonState()
        Me.panCancel.Text = Me.BackButton_Text
        Me.panCancel.TextBottom = Me.BackButton_BottomText
        Me.cmdCancel.Image = My.Resources.previous_22x22
    End Sub

    Private Sub SetNextButtonState()
        Me.panOK.Text = Me.NextButton_Text
        Me.panOK.TextBottom = Me.NextBotton_BottomText
        Me.cmdOK.Image = My.Resources.next_22x22
    End Sub

    Private Sub SetSaveButtonState()
        Me.panOK.Text = Me.SaveBotton_Text
        Me.panOK.TextBottom = Me.SaveBotton_BottomText
        Me.cmdOK.Image = My.Resources.ok_22x22
    End Sub

    ''' <summary>
    ''' Page 1 offers Exit, pages 2 and later offer Back. Page 3 shows Save instead of Next when the
    ''' autostart page is skipped, which matches cmdOK_Click finishing from page 3 in that case.
    ''' </summary>
    Private Sub SetNavigationButtonState()

        Select Case DialogPage
            Case TaskWizardDialogPageEnum.Page1Start

                SetExitButtonState()
                SetNextButtonState()

            Case TaskWizardDialogPageEnum.Page2ExecuteAppData

                SetPreviousButtonState()
                SetNextButtonState()

            Case TaskWizardDialogPageEnum.Page3SlaveAssignment

                SetPreviousButtonState()

                If Me.DisplayAutorunInformation Then
                    SetNextButtonState()
                Else
                    SetSaveButtonState()
                End If

            Case TaskWizardDialogPageEnum.Page4AutostartCheck

                SetPreviousButtonState()
                SetSaveButtonState()

        End Select

    End Sub

    ''' <summary>
    ''' Escape is handled here because CancelButton is cleared in the constructor. The user must
    ''' confirm, and closing this way sets no OK result, so nothing from the wizard is applied.
    ''' </summary>
    Private Sub TaskWizardForm_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            If GlobalFunctions.MsgBox(Translate._T("Wollen Sie die Eingabe wirklich abbrechen? Ihre Eingaben gehen dabei verloren."), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1, MessageBoxIcon.Question, Me) = Windows.Forms.DialogResult.Yes Then
                Me.Close()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' DialogPage must be set first, because all four helpers switch on it. The helper order is
    ''' panels, buttons, size, then header.
    ''' </summary>
    Private Sub LoadDialogPage(ByVal page As TaskWizardDialogPageEnum)
        Me.DialogPage = page

        Me.Cursor = Cursors.WaitCursor

        SetContentPanelVisibility()
        SetNavigationButtonState()
        SetDialogSize()
        SetHeaderLabelContent()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Exactly one of the four panels is visible for any page value in the enum.
    ''' </summary>
    Private Sub SetContentPanelVisibility()
        panel1Start.Visible = (DialogPage = TaskWizardDialogPageEnum.Page1Start)
        panel2ExecuteAppData.Visible = (DialogPage = TaskWizardDialogPageEnum.Page2ExecuteAppData)
        panel3SlaveAssignment.Visible = (DialogPage = TaskWizardDialogPageEnum.Page3SlaveAssignment)
        panel4AutostartCheck.Visible = (DialogPage = TaskWizardDialogPageEnum.Page4AutostartCheck)
    End Sub

    ''' <summary>
    ''' All four panels are docked Fill, so they overlap, and SetContentPanelVisibility alone
    ''' decides which one shows.
    ''' </summary>
    Private Sub TaskWizardForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        panel1Start.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        panel1Start.Dock = DockStyle.Fill
        panel1Start.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder

        panel2ExecuteAppData.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        panel2ExecuteAppData.Dock = DockStyle.Fill
        panel2ExecuteAppData.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder

        panel3SlaveAssignment.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        panel3SlaveAssignment.Dock = DockStyle.Fill
        panel3SlaveAssignment.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder

        panel4AutostartCheck.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        panel4AutostartCheck.Dock = DockStyle.Fill
        panel4AutostartCheck.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder

        ' The page is loaded before the editors are filled. A non-null Task means edit mode.
        LoadDialogPage(TaskWizardDialogPageEnum.Page1Start)

        ' Prüfen, ob ein Taskobjekt bereits übergeben wurde -> Editmodus
        If Me.Task IsNot Nothing Then
            ' Daten aus DTO lesen
            txt2Taskname.Text = Me.Task.Name
            txt2TaskDescription.Text = Me.Task.Description
            chk2TaskIsActive.Checked = Me.Task.IsActive

            ' DirectCast yields Nothing when Action is Nothing, which leaves the page-2 editors
            ' empty. An Action of any other type raises InvalidCastException here.
            Dim taskAction As WIN.TaskAction.ExecuteProcessTaskActionInfo = DirectCast(Me.Task.Action, WIN.TaskAction.ExecuteProcessTaskActionInfo)
            ' Prüfen, ob das Action-Objekt existiert
            If taskAction IsNot Nothing Then
                ' Daten aus Action lesen
                txt3Application.Text = taskAction.FileName
                txt3Parameter.Text = taskAction.Arguments
                chk3ApplicationWaitForExit.Checked = Me.Task.WaitForExit
            End If
        End If

        ' The dialog centres on its owner when one was given to Show/ShowDialog, and on the screen
        ' otherwise.
        If Me.Owner Is Nothing Then
            Me.CenterToScreen()
        Else
            Me.CenterToParent()
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh row list on every call, wrapping each TaskSlave through GetRowFromTaskSlave,
    ''' so the grid reflects the latest removals and additions. An empty Slaves list yields an empty
    ''' grid.
    ''' </summary>
    Private Function GetSlaveListDataSource() As List(Of TaskSlaveRow)
        Dim result As New List(Of TaskSlaveRow)

        ' Die Liste durchlaufen und für jedes Element eine Zeile mit der DTO einfügen
        For Each ts As TaskSlave In Me.Task.Slaves
            ' Je Element mit der übergebenen DTO eine Zeile erzeugen (im Editmodus)
            Dim row As TaskSlaveRow = TaskSlaveRow.GetRowFromTaskSlave(ts)
            result.Add(row)
        Next

        Return result
    End Function

    ''' <summary>
    ''' Each step validates only its own page before advancing. The Task object itself receives the
    ''' page 1 and 2 data only on finishing.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As System.EventArgs) Handles cmdOK.Click
        Select Case DialogPage

            Case TaskWizardDialogPageEnum.Page1Start
                If ValidatePage1StartInput() Then
                    LoadDialogPage(TaskWizardDialogPageEnum.Page2ExecuteAppData)
                    panel2ExecuteAppData.Focus()
                End If

            Case TaskWizardDialogPageEnum.Page2ExecuteAppData
                If ValidatePage2ExecuteAppDataInput() Then
                    ' Übernahme oder Nachladen der Slave-Daten
                    grid4SlaveSelection.DataSource = GetSlaveListDataSource()

                    LoadDialogPage(TaskWizardDialogPageEnum.Page3SlaveAssignment)
                    panel3SlaveAssignment.Focus()
                End If

            Case TaskWizardDialogPageEnum.Page3SlaveAssignment
                ' Aktuell gewählten Slave-Datensatz übernehmen
                UpdateCurrentTaskSlave()
                If ValidatePage3SlaveAssignmentInput() Then
                    ' übernahme oder Nachladen der Slave-Daten
                    grid4SlaveSelection.DataSource = GetSlaveListDataSource()

                    ' Without the autostart page, page 3 finishes the wizard, just as page 4
                    ' would.
                    If DisplayAutorunInformation Then
                        LoadDialogPage(TaskWizardDialogPageEnum.Page4AutostartCheck)
                        panel4AutostartCheck.Focus()
                    Else
                        UpdateTaskData()
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                End If

            Case TaskWizardDialogPageEnum.Page4AutostartCheck
                ' Task data is written first, then the autorun setting is stored from the
                ' checkbox, and only then is the OK result set.
                UpdateTaskData()
                Configuration.SetWinToApplicationAutorun(chk5AddToAutostart.Checked)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' A Nothing slave list always passes. Otherwise at least one slave must carry a trigger:
    ''' CounterValue &gt; 0, OrderProgression &gt; 0, a tier flag, or counter notification. For
    ''' example, a single slave with all flags False and both values 0 triggers the prompt, whose
    ''' default button is No.
    ''' </summary>
    Private Function ValidatePage3SlaveAssignmentInput() As Boolean
        Dim result As Boolean = True
        ' Kein Slave vorhanden (immer möglich!!!)
        If Task.Slaves Is Nothing Then
            Return True
        End If


        ' Prüfen, dass wenigstens ein Slave auf eine Zustandsänderung reagiert
        If Task.Slaves.Any(Function(s) s.CounterValue > 0 Or s.OrderProgression > 0 Or s.RunOnTier1Changed Or s.RunOnTier2Changed Or s.RunOnTier3Changed Or s.RunOnTier4Changed Or s.NotifyAppOnCounterValueChanged) = False Then

            ' Wenn kein Slave gewählt wurde, gibt eine nützliche Meldung aus!!!
            If GlobalFunctions.MsgBox(Translate._T("Sie haben keinen %slave% hinterlegt, auf dessen Zustandsänderung reagiert werden soll. Wollen Sie fortfahren?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Question, Me) = Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If

        End If

        Return result
    End Function

    ''' <summary>
    ''' A name that is empty or only whitespace is rejected. Description and the active flag are not
    ''' checked.
    ''' </summary>
    Private Function ValidatePage1StartInput() As Boolean
        Dim result As Boolean = True

        ' Test der Vollständigkeit der Eingabedaten: Bezeichnung
        If String.IsNullOrWhiteSpace(txt2Taskname.Text) Then
            GlobalFunctions.MsgBox(Translate._T("Sie haben keine Bezeichnung für die Aufgabe eingegeben. Bitte geben Sie eine Bezeichnung ein."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me)
            result = False
        End If

        Return result

    End Function

    ''' <summary>
    ''' An empty path is reported first. Only a non-empty path is checked on disk, and File.Exists
    ''' resolves a relative path against the current working directory.
    ''' </summary>
    Private Function ValidatePage2ExecuteAppDataInput() As Boolean
        Dim result As Boolean = True

        ' Test der Vollständigkeit der Eingabedaten: Anwendung
        If String.IsNullOrWhiteSpace(txt3Application.Text) Then
            GlobalFunctions.MsgBox(Translate._T("Sie haben keine Anwendung für die Aufgabe eingegeben. Bitte hinterlegen Sie die auszuführende Anwendung."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me)
            result = False
            ' Diese Prüfung findet auch nur statt, wenn der Wert für die Application bereits vorliegt!!!
        ElseIf Not System.IO.File.Exists(txt3Application.Text) Then
            GlobalFunctions.MsgBox(Translate._T("Die von Ihnen eingetragene Anwendung wurde nicht gefunden. Bitte überprüfen Sie Ihre Eingabe."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me)
            result = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' The left button goes back one page, or cancels from page 1. Going back does not undo slave
    ''' edits already written into Task.Slaves.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click

        Select Case DialogPage

            Case TaskWizardDialogPageEnum.Page1Start
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

            Case TaskWizardDialogPageEnum.Page2ExecuteAppData
                LoadDialogPage(TaskWizardDialogPageEnum.Page1Start)
                panel1Start.Focus()


            Case TaskWizardDialogPageEnum.Page3SlaveAssignment
                LoadDialogPage(TaskWizardDialogPageEnum.Page2ExecuteAppData)
                panel2ExecuteAppData.Focus()


            Case TaskWizardDialogPageEnum.Page4AutostartCheck
                LoadDialogPage(TaskWizardDialogPageEnum.Page3SlaveAssignment)
                panel3SlaveAssignment.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Called only when the wizard finishes. It does nothing without a Task. Application data and
    ''' WaitForExit are written only when Action is an ExecuteProcessTaskActionInfo, which mirrors
    ''' how Load reads them.
    ''' </summary>
    Private Sub UpdateTaskData()
        If Me.Task IsNot Nothing Then
            With Me.Task
                .Name = Me.txt2Taskname.Text
                .Description = Me.txt2TaskDescription.Text
                .IsActive = Me.chk2TaskIsActive.Checked

                Dim ta As WIN.TaskAction.ExecuteProcessTaskActionInfo = DirectCast(.Action, WIN.TaskAction.ExecuteProcessTaskActionInfo)
                If ta IsNot Nothing Then
                    ta.FileName = Me.txt3Application.Text
                    ta.Arguments = Me.txt3Parameter.Text

                    .WaitForExit = chk3ApplicationWaitForExit.Checked
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Copies the editor values into the focused slave's DTO. It then removes every entry with the
    ''' same MacId and re-adds the DTO, so exactly one entry per MacId remains and the edited one
    ''' moves to the end. For example, with [A, B, C], editing B gives [A, C, B].
    ''' </summary>
    Private Sub UpdateCurrentTaskSlave()
        ' Der Slave, der aktuell in der Liste gewählt ist
        Dim TaskSlave As WIN.DTO.TaskSlave = Nothing

        TaskSlave = GetFocusedTaskSlave()
        If TaskSlave IsNot Nothing Then
            TaskSlave.CounterValue = Me.txt4CounterValue.Value
            TaskSlave.OrderProgression = Me.txt4OrderProgression.Value

            TaskSlave.RunOnTier1Changed = Me.chk4RunOnTier1.Checked
            TaskSlave.RunOnTier2Changed = Me.chk4RunOnTier2.Checked
            TaskSlave.RunOnTier3Changed = Me.chk4RunOnTier3.Checked
            TaskSlave.RunOnTier4Changed = Me.chk4RunOnTier4.Checked

            ' Convert.ToInt32 rounds a fractional value to the nearest integer, with halves going
            ' to even, rather than truncating: 2.5 becomes 2 and 3.5 becomes 4.
            TaskSlave.Tier1Duration = Convert.ToInt32(Me.txt4DurationTier1.Value)
            TaskSlave.Tier2Duration = Convert.ToInt32(Me.txt4DurationTier2.Value)
            TaskSlave.Tier3Duration = Convert.ToInt32(Me.txt4DurationTier3.Value)
            TaskSlave.Tier4Duration = Convert.ToInt32(Me.txt4DurationTier4.Value)

            ' Auf Änderungen des Zählerstandes reagieren
            TaskSlave.NotifyAppOnCounterValueChanged = Me.chk4CommitCounterValuePermanently.Checked

            ' Alle Einträge mit der gleichen macid aus der Liste löschen, um den aktuell bearbeiteten zu übernehmen
            Task.Slaves.RemoveAll(Function(s) s.MacId = TaskSlave.MacId)

            ' Den aktuellen Slave dann hinzufügen
            Task.Slaves.Add(TaskSlave)
        End If
    End Sub

    ''' <summary>
    ''' Loads the newly focused slave's settings into the editors. This happens only when the
    ''' service returns a configuration for its MacId; otherwise the editors keep the previous row's
    ''' values.
    ''' </summary>
    Private Sub viewSlaveList_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles viewSlaveList.FocusedRowChanged
        Dim TaskSlave As WIN.DTO.TaskSlave = Nothing
        TaskSlave = GetFocusedTaskSlave()
        If TaskSlave IsNot Nothing Then
            ' Holen des Slave, für den eine Einstellung für die Aufgabe hinterlegt wurde!!!
            Dim SlaveInfo As WIN.DTO.SlaveInfo = mServiceClient.GetSlaveConfigByMacId(TaskSlave.MacId)
            If SlaveInfo IsNot Nothing Then
                ' Info setzen für den aktuell bearbeiteten
                Me.chk4RunOnTier1.Checked = TaskSlave.RunOnTier1Changed
                Me.chk4RunOnTier2.Checked = TaskSlave.RunOnTier2Changed
                Me.chk4RunOnTier3.Checked = TaskSlave.RunOnTier3Changed
                Me.chk4RunOnTier4.Checked = TaskSlave.RunOnTier4Changed

                ' Numeric DTO values are assigned to Text through implicit conversion to string.
                Me.txt4DurationTier1.Text = TaskSlave.Tier1Duration
                Me.txt4DurationTier2.Text = TaskSlave.Tier2Duration
                Me.txt4DurationTier3.Text = TaskSlave.Tier3Duration
                Me.txt4DurationTier4.Text = TaskSlave.Tier4Duration

                Me.txt4OrderProgression.Text = TaskSlave.OrderProgression
                Me.txt4CounterValue.Text = TaskSlave.CounterValue

                Me.chk4CommitCounterValuePermanently.Checked = TaskSlave.NotifyAppOnCounterValueChanged

                ' Je nach Config aktivieren / deaktivieren
                SetTierStateUIControlStates(SlaveInfo)

            End If

        End If

    End Sub

    ''' <summary>
    ''' For each tier, a missing Solid configuration disables that tier, and an existing one labels
    ''' it with its name. With Nothing, all four tiers are disabled and the order group's visibility
    ''' is left unchanged.
    ''' </summary>
    Private Sub SetTierStateUIControlStates(ByVal slaveInfo As WIN.DTO.SlaveInfo)
        ' Kein Slave angegeben, dann alle Stufen disablen
        If slaveInfo Is Nothing Then
            DisableTierState(1)
            DisableTierState(2)
            DisableTierState(3)
            DisableTierState(4)

            Exit Sub
        End If

        ' Stufe 1 deaktivieren?
        If slaveInfo.Tier1Solid Is Nothing Then
            DisableTierState(1)
        Else
            SetTierState(1, slaveInfo.Tier1Solid.Color, slaveInfo.Tier1Solid.Name)
        End If

        ' Stufe 2 deaktivieren?
        If slaveInfo.Tier2Solid Is Nothing Then
            DisableTierState(2)
        Else
            SetTierState(2, slaveInfo.Tier2Solid.Color, slaveInfo.Tier2Solid.Name)
        End If

        ' Stufe 3 deaktivieren?
        If slaveInfo.Tier3Solid Is Nothing Then
            DisableTierState(3)
        Else
            SetTierState(3, slaveInfo.Tier3Solid.Color, slaveInfo.Tier3Solid.Name)
        End If

        ' Stufe 4 deaktivieren?
        If slaveInfo.Tier4Solid Is Nothing Then
            DisableTierState(4)
        Else
            SetTierState(4, slaveInfo.Tier4Solid.Color, slaveInfo.Tier4Solid.Name)
        End If

        ' The order-state group applies only to performance slaves.
        If slaveInfo.DeviceType = DeviceTypeEnum.PerformanceSlave Then
            Me.grp4OrderStates.Visible = True
        Else
            Me.grp4OrderStates.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the caption to the bare tier label, disables the editors and greys the seconds label.
    ''' The checkbox value itself is kept and still saved by UpdateCurrentTaskSlave. Tier numbers
    ''' outside 1–4 do nothing.
    ''' </summary>
    Private Sub DisableTierState(tierNo As Integer)
        Select Case tierNo
            Case 1
                chk4RunOnTier1.Text = Translate._T("1. Stufe")
                chk4RunOnTier1.Enabled = False
                txt4DurationTier1.Enabled = False
                lbl4SekTier1.ForeColor = SystemColors.GrayText

            Case 2
                chk4RunOnTier2.Text = Translate._T("2. Stufe")
                chk4RunOnTier2.Enabled = False
                txt4DurationTier2.Enabled = False
                lbl4SekTier2.ForeColor = SystemColors.GrayText

            Case 3
                chk4RunOnTier3.Text = Translate._T("3. Stufe")
                chk4RunOnTier3.Enabled = False
                txt4DurationTier3.Enabled = False
                lbl4SekTier3.ForeColor = SystemColors.GrayText

            Case 4
                chk4RunOnTier4.Text = Translate._T("4. Stufe")
                chk4RunOnTier4.Enabled = False
                txt4DurationTier4.Enabled = False
                lbl4SekTier4.ForeColor = SystemColors.GrayText

        End Select
    End Sub

    ''' <summary>
    ''' Setzt die Beschriftung der UI-Elemente zu den Stufen
    ''' Deaktiviert ggf. die Controls (bei Farben für Orderdaten, Zähler, Sound: braucht dann nicht von dort geschaltet zu werden)
    ''' </summary>
    ''' <param name="tierNo"></param>
    ''' <param name="tierColor"></param>
    ''' <param name="tierName"></param>
    ''' <remarks></remarks>
    Private Sub SetTierState(tierNo As Integer, ByVal tierColor As System.Drawing.Color, ByVal tierName As String)
        Dim enabled As Boolean
        enabled = True
        If tierColor = SpecialColors.OrderSignal Or tierColor = SpecialColors.Counter Or tierColor = SpecialColors.Sound Then
            enabled = False
        End If

        Select Case tierNo
            Case 1
                chk4RunOnTier1.Enabled = enabled

                chk4RunOnTier1.Text = Translate._T("1. Stufe:") & Translate._C(" ") & Translate.TranslateString(tierName)

                txt4DurationTier1.Enabled = enabled
                If enabled = True Then
                    lbl4SekTier1.ForeColor = SystemColors.ActiveCaptionText
                Else
                    lbl4SekTier1.ForeColor = SystemColors.GrayText
                End If

            Case 2
                chk4RunOnTier2.Enabled = enabled

                chk4RunOnTier2.Text = Translate._T("2. Stufe:") & Translate._C(" ") & Translate.TranslateString(tierName)

                txt4DurationTier2.Enabled = enabled
                If enabled = True Then
                    lbl4SekTier2.ForeColor = SystemColors.ActiveCaptionText
                Else
                    lbl4SekTier2.ForeColor = SystemColors.GrayText
                End If

            Case 3
                chk4RunOnTier3.Enabled = enabled

                chk4RunOnTier3.Text = Translate._T("3. Stufe:") & Translate._C(" ") & Translate.TranslateString(tierName)

                txt4DurationTier3.Enabled = enabled
                If enabled = True Then
                    lbl4SekTier3.ForeColor = SystemColors.ActiveCaptionText
                Else
                    lbl4SekTier3.ForeColor = SystemColors.GrayText
                End If

            Case 4
                chk4RunOnTier4.Enabled = enabled

                chk4RunOnTier4.Text = Translate._T("4. Stufe:") & Translate._C(" ") & Translate.TranslateString(tierName)

                txt4DurationTier4.Enabled = enabled
                If enabled = True Then
                    lbl4SekTier4.ForeColor = SystemColors.ActiveCaptionText
                Else
                    lbl4SekTier4.ForeColor = SystemColors.GrayText
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row is focused, for example on an empty grid. DirectCast throws if
    ''' the focused row is not a TaskSlaveRow.
    ''' </summary>
    Private Function GetFocusedTaskSlave() As WIN.DTO.TaskSlave
        Dim TaskSlave As WIN.DTO.TaskSlave = Nothing
        Dim row As TaskSlaveRow = Nothing

        ' Abrufen des aktiven Eintrages
        row = DirectCast(viewSlaveList.GetFocusedRow(), TaskSlaveRow)
        If row IsNot Nothing Then
            TaskSlave = row.TaskSlaveDTO
        End If

        Return TaskSlave
    End Function


    ''' <summary>
    ''' Runs before focus moves, so the editors still hold the values of the row being left.
    ''' FocusedRowChanged then loads the new row's values.
    ''' </summary>
    Private Sub viewSlaveList_BeforeLeaveRow(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles viewSlaveList.BeforeLeaveRow
        ' Beim Verlassen der Zeile, die DTO-Informationen der letzten Einstellungen dem DTO-Objekt zuweisen

        ' Aktuell gewählten Slave-Datensatz übernehmen
        UpdateCurrentTaskSlave()
        ' übernahme oder Nachladen der Slave-Daten
        grid4SlaveSelection.DataSource = GetSlaveListDataSource()
    End Sub

    ''' <summary>
    ''' CheckFileExists lets the dialog accept only an existing file. With no filter set, any file
    ''' type can be picked. The dialog is disposed in Finally even if ShowDialog throws.
    ''' </summary>
    Private Sub txt3Application_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txt3Application.ButtonClick
        Dim od As OpenFileDialog = Nothing

        Try
            od = New OpenFileDialog()
            od.AddExtension = True
            od.CheckFileExists = True
            od.CheckPathExists = True
            od.Multiselect = False
            If od.ShowDialog(Me) = DialogResult.OK Then
                Me.txt3Application.Text = od.FileName
            End If

        Finally
            If od IsNot Nothing Then
                od.Dispose()
                od = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Page 4 has no "n/3" step prefix because it appears only when autorun is off.
    ''' </summary>
    Private Sub SetHeaderLabelContent()
        Select Case DialogPage
            Case TaskWizardDialogPageEnum.Page1Start
                Me.lblHeader.Text = StartPageHeaderText
            Case TaskWizardDialogPageEnum.Page2ExecuteAppData
                Me.lblHeader.Text = ExecuteAppPageHeaderText
            Case TaskWizardDialogPageEnum.Page3SlaveAssignment
                Me.lblHeader.Text = SlaveAssignmentPageHeaderText
            Case TaskWizardDialogPageEnum.Page4AutostartCheck
                Me.lblHeader.Text = AutostartCheckPageHeaderText
        End Select
    End Sub

    ''' <summary>
    ''' Page numbering counts three steps, since page 4 is optional.
    ''' </summary>
    Private Sub TranslateButtonCaptions()
        Me.CancelButton_Text = Translate._T("Schließen")
        Me.CancelButton_BottomText = Translate._T("Abbrechen")
        Me.BackButton_Text = Translate._T("Zurück")
        Me.BackButton_BottomText = Translate._T("Abbrechen")
        Me.NextButton_Text = Translate._T("Weiter")
        Me.NextBotton_BottomText = Translate._T("Nächster Schritt")
        Me.SaveBotton_Text = Translate._T("Ok")
        Me.SaveBotton_BottomText = Translate._T("Speichern")

        Me.StartPageHeaderText = Translate._T("1/3 Allgemeine Daten")
        Me.ExecuteAppPageHeaderText = Translate._T("2/3 Anwendungseinstellungen")
        Me.SlaveAssignmentPageHeaderText = Translate._T("3/3 %slaves% auswählen")
        Me.AutostartCheckPageHeaderText = Translate._T("Autostart-Verknüpfung anlegen")
    End Sub

#End Region

End Class
