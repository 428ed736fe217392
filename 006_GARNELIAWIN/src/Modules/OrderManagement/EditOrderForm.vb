' Modal dialog that edits an order or a series-order template, creates a new one, or copies an
' existing order, working against the data service held in gService. ShowDialog loads the record
' for the requested mode. When creating or copying, it first saves a temporary order, then fills
' the controls through LoadOrder or LoadOrderTemplate. Control events recompute the runtime
' display, the schedule end date or repeat count, and the enabled and visible state through
' SetDialogState, which reads mOptions, mOrder and mOrderTemplate. OK or Start turns the controls
' back into a DTO with GetOrderObject or GetOrderTemplateObject, saves it and keeps it as the
' result; cancelling deletes any temporary order.
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Config
Imports GARNELIA.WIN.Update
Imports GARNELIA.WIN.ToolBox
Imports GARNELIA.WIN.UI.ApplicationFramework
Imports GARNELIA.WIN.DTOToolBox
Imports GARNELIA.WIN.DB
Imports System.ComponentModel
Imports GARNELIA.WIN.Controls
Imports GARNELIA.WIN.Controls.EditControls
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.Controls.NumericControls

Namespace Modules.OrderManagement
Public Class EditOrderForm

    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()

        ' Factor, time per signal and amount start at 1, so a fresh form never divides by a zero
        ' factor in GetCalculatedRuntime before data is loaded.
        txtFactor.EditValue = 1
        txtFactor.Properties.MaxValue = Decimal.MaxValue

        txtTimePerSignal.EditValue = 1
        txtTimePerSignal.Properties.MaxValue = Integer.MaxValue

        txtAmount.EditValue = 1
        txtAmount.Properties.MaxValue = Integer.MaxValue

        txtRepeatUntilCount.Properties.MaxValue = GARNELIA.WIN.Data.FieldDefinitions.OrderTemplateRepeatUntilMaxValue
        txtRepeatUntilCount.Properties.MaxLength = GARNELIA.WIN.Data.FieldDefinitions.OrderTemplateRepeatUnitlMaxLength

        ' Both schedule date pickers are limited to the SqlDateTime range, so any date picked here
        ' can be stored in a SQL Server datetime column.
        dateBeginSchedule.Properties.MinValue = SqlTypes.SqlDateTime.MinValue.Value
        dateBeginSchedule.Properties.MaxValue = SqlTypes.SqlDateTime.MaxValue.Value
        dateEndSchedule.Properties.MinValue = SqlTypes.SqlDateTime.MinValue.Value
        dateEndSchedule.Properties.MaxValue = SqlTypes.SqlDateTime.MaxValue.Value

        txtReference.Properties.MaxLength = GARNELIA.WIN.Data.FieldDefinitions.OrderReferenceMaxLength
        txtDescription.Properties.MaxLength = GARNELIA.WIN.Data.FieldDefinitions.OrderDescriptionMaxLength

        AutoStopTimeDays.Properties.MaxValue = Data.FieldDefinitions.OrderAutoStopTimeDaysMaxCount
        AutoStopTimeDays.Properties.MaxLength = Data.FieldDefinitions.OrderAutoStopTimeDaysMaxLength

        ' Both date editors get the same auto-close behaviour when the picker's today button is
        ' clicked.
        GARNELIA.WIN.Helper.DateEditControlHelper.RegisterDateEditControlForAutoCloseOnClickToday(dateBeginSchedule)
        GARNELIA.WIN.Helper.DateEditControlHelper.RegisterDateEditControlForAutoCloseOnClickToday(dateEndSchedule)

        ' Set last, after all default values are assigned. The factor, amount, time-per-signal and
        ' target-setup-time handlers check this flag, so the EditValue assignments above do not
        ' trigger a runtime recalculation.
        mLoadCompleted = True
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' Adding WS_EX_COMPOSITED makes Windows paint the form and all child controls
            ' bottom-to-top with double buffering, which reduces flicker when SetDialogState
            ' toggles many controls at once.
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H2000000 ' WS_EX_COMPOSITED
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Combo item that wraps one slave so the slave combo shows its name while GetOrderObject can
    ''' read the Id back through TryCast; any item of another type, such as NoSlaveEntry, means no
    ''' slave.
    ''' </summary>
    Private Class SlaveCounterComboBoxEntry
        Public ReadOnly SlaveInfo As SlaveInfo

        Public Sub New(ByVal info As SlaveInfo)
            Me.SlaveInfo = info
        End Sub

        ''' <summary>
        ''' The combo box calls ToString to get the display text, so an entry built with Nothing
        ''' fails as soon as it is drawn instead of showing an empty row.
        ''' </summary>
        Public Overrides Function ToString() As String
            If Me.SlaveInfo Is Nothing Then
                Throw New System.InvalidOperationException()
            End If

            Return Me.SlaveInfo.Name
        End Function
    End Class

#Region "Startup"

    ''' <summary>
    ''' Set once in ShowDialog. Mode decides loading, dialog state and result handling;
    ''' PresetSlaveId locks the slave combo.
    ''' </summary>
    Private mOptions As EditOrderOptions
    ''' <summary>
    ''' The order being edited. In create and copy modes it is the temporary order already saved by
    ''' ShowDialog, and SaveOrder replaces it with the object the service returns.
    ''' </summary>
    Private mOrder As OrderProperties = Nothing
    ''' <summary>
    ''' Non-Nothing while the dialog works on a series template. It is set when a template is loaded
    ''' for editing, or when the template radio button builds one from the order fields.
    ''' OrderRadioButton clears it again outside EditOrderTemplate mode.
    ''' </summary>
    Private mOrderTemplate As OrderTemplateProperties = Nothing
    ''' <summary>
    ''' Only one of the two result fields is set. btnOk_Click or btnStartOrder_Click fill it after a
    ''' successful save, and ShowDialog builds the EditOrderResult from it.
    ''' </summary>
    Private mResultOrder As OrderProperties = Nothing
    Private mResultOrderTemplate As OrderTemplateProperties = Nothing
    Private mLoadCompleted As Boolean = False


    ''' <summary>
    ''' Validates the arguments, loads or creates the record for the mode, shows the form modally
    ''' and turns the outcome into an EditOrderResult. A missing Id or record throws before the form
    ''' is ever shown.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal options As EditOrderOptions, ByVal owner As IWin32Window) As EditOrderResult
        If options Is Nothing Then
            Throw New ArgumentNullException("options")
        End If

        If owner Is Nothing Then
            Throw New ArgumentNullException("owner")
        End If

        Me.mOptions = options

        Select Case Me.mOptions.Mode
            Case EditMode.EditOrder, EditMode.CopyOrder
                If Not Me.mOptions.OrderId.HasValue Then
                    Throw New ArgumentException(Translate._C("EditOrder: Mode=EditOrder/CopyOrder, OrderId=null"))
                End If

                ' For CopyOrder the source order is loaded first and then replaced by a copy, so
                ' the user never edits the source record itself.
                Me.mOrder = gService.GetOrderById(Me.mOptions.OrderId.Value)
                If Me.mOrder Is Nothing Then
                    Throw New OrderNotFoundException()
                End If

                If Me.mOptions.Mode = EditMode.CopyOrder Then
                    ' Kopieren eines Auftrags: Duplikat erzeugen und speichern, da einige andere Funktionen wie "Skip()" ohne 
                    ' gespeichertes Duplikat nicht einsatzbereit sind
                    Me.mOrder = DTOToolBox.Order.GetNewOrderCopy(Me.mOrder)
                    ' The copy receives its own Id from the service here, which is why
                    ' DeleteTempOrder must remove it again when the dialog is cancelled.
                    Me.mOrder = gService.SaveOrder(Me.mOrder, True, New OrderSaveOptions() With {.SkipXmlExport = True})
                End If

                ' Checking the radio button before LoadOrder raises
                ' OrderRadioButton_CheckedChanged, which calls SetDialogState; mOrder is already
                ' set at this point, so that call can read it.
                Me.OrderRadioButton.Checked = True
                Me.LoadOrder()

            Case EditMode.EditOrderTemplate
                If Not Me.mOptions.OrderTemplateId.HasValue Then
                    Throw New ArgumentException(Translate._C("EditOrder: Mode=EditOrderTemplate, OrderTemplateId=null"))
                End If

                Me.mOrderTemplate = gService.GetOrderTemplateById(Me.mOptions.OrderTemplateId.Value)
                If Me.mOrderTemplate Is Nothing Then
                    Throw New OrderNotFoundException()
                End If

                Me.OrderTemplateRadioButton.Checked = True
                Me.LoadOrderTemplate()

            ' Both create modes start from an empty order that carries only the preset slave, if
            ' any.
            Case EditMode.CreateNewOrder, EditMode.CreateNewOrderOrOrderTemplate
                Dim order As OrderProperties = New OrderProperties()

                order.SlaveId = Me.mOptions.PresetSlaveId

                ' We have to save the order instantly for proper working duplicate skipping
                Me.mOrder = gService.SaveOrder(order, True, New OrderSaveOptions() With {.SkipXmlExport = True})
                Me.LoadOrder()
            ' Any unknown mode throws here, so code after the Select can rely on mOrder or
            ' mOrderTemplate having been loaded.
            Case Else
                Throw New InvalidEnumException()

        End Select

        ' Any result other than OK, including closing the window, counts as cancel.
        If MyBase.ShowDialog(owner) <> Windows.Forms.DialogResult.OK Then
            ' Cancelling in create or copy mode removes the temporary order saved at the start;
            ' EditOrder and EditOrderTemplate leave the stored record untouched.
            If Me.mOptions.Mode = EditMode.CreateNewOrder Or Me.mOptions.Mode = EditMode.CreateNewOrderOrOrderTemplate Or Me.mOptions.Mode = EditMode.CopyOrder Then
                Me.DeleteTempOrder()
            End If
            Return New EditOrderResult() With {.Success = False}
        End If

        ' Ergebnis erzeugen
        Dim result As EditOrderResult = New EditOrderResult()
        result.Success = True

        If Me.mResultOrder IsNot Nothing Then
            result.OrderType = OrderTypeEnum.Order
            result.Order = Me.mResultOrder

        ElseIf Me.mResultOrderTemplate IsNot Nothing Then
            result.OrderType = OrderTypeEnum.OrderTemplate
            result.OrderTemplate = Me.mResultOrderTemplate

            ' When a create dialog ends as a template, the temporary order is no longer needed and
            ' is deleted so that only the template remains.
            If Me.mOptions.Mode = EditMode.CreateNewOrder Or Me.mOptions.Mode = EditMode.CreateNewOrderOrOrderTemplate Then
                Me.DeleteTempOrder()
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Removes the order saved when the dialog opened. Only a missing record is caught and logged
    ''' as a warning; any other service error propagates to the caller of ShowDialog.
    ''' </summary>
    Private Sub DeleteTempOrder()
        If Me.mOrder Is Nothing Then Exit Sub

        Try
            MainModule.gService.DeleteOrder(Me.mOrder.Id.Value, New OrderDeleteOptions() With {.SkipXmlExport = True})

        Catch e As OrderNotFoundException
            Log.Warning(Translate._C("temporärer Auftrag konnte nicht gelöscht werden, da ein Datensatz mit der ID '%1' nicht gefunden wurde", Me.mOrder.Id.Value))
        End Try
    End Sub

    ''' <summary>
    ''' Copies the stored order into the controls, then refreshes the amount mask, the runtime
    ''' display and the control state, in that order, so the runtime uses the loaded factor and
    ''' setup time.
    ''' </summary>
    Private Sub LoadOrder()
        Me.txtOrderNumber.EditValue = Me.mOrder.Number
        Me.txtReference.EditValue = Me.mOrder.Reference
        Me.txtDescription.EditValue = Me.mOrder.Description

        ' The slave combo is rebuilt on every load, so the list always comes straight from the
        ' service.
        Me.FillSlaveCombBox(Me.mOrder.SlaveId)

        Me.InitSetupTimeCombo(Me.cboRealSetupTime, Me.mOrder.RealSetupTime)
        Me.InitSetupTimeCombo(Me.cboTargetSetupTime, Me.mOrder.TargetSetupTime)
        Me.txtFactor.EditValue = Me.mOrder.PiecesPerSignal
        Me.txtCorrectionAmount.EditValue = Me.mOrder.AmountCorrection
        Me.txtAmount.EditValue = Me.mOrder.TargetAmount
        Me.txtTimePerSignal.EditValue = Me.mOrder.TimePerSignal
        Me.txtStartTime.EditValue = Me.mOrder.RealBeginTime
        Me.AutoStopTimeCheck.Checked = Me.mOrder.AutoStopTimeEnabled
        Me.AutoStopTimeSpinEdit.EditValue = Me.mOrder.AutoStopTime
        Me.AutoStopTimeDays.EditValue = Me.mOrder.AutoStopTimeDays
        Me.AutoStopTargetAmountCheck.Checked = Me.mOrder.AutoStopTargetAmount

        ' An order never has an active series, so the series flag is cleared whenever an order is
        ' loaded.
        Me.chkOrderSeriesActive.Checked = False

        Me.UpdateAmountDecimals()
        Me.UpdateRuntime()
        Me.SetDialogState()
    End Sub

    ''' <summary>
    ''' Rebuilds the slave list with a no-slave entry first, followed by all slaves sorted by name.
    ''' The entry whose Id equals slaveId is selected; when slaveId is Nothing or matches no slave,
    ''' the no-slave entry at index 0 is selected instead.
    ''' </summary>
    Private Sub FillSlaveCombBox(ByVal slaveId As Short?)
        Dim selectedSlave As SlaveCounterComboBoxEntry = Nothing

        Me.cboSlave.Properties.Items.Clear()
        Me.cboSlave.Properties.Items.Add(New NoSlaveEntry())

        ' Only devices of the Slave filter type are offered, sorted by Name.
        Dim slaves As Generic.List(Of SlaveInfo) = MainModule.gService.GetAllSlavesConfig(DeviceTypeFilter.Slave).OrderBy(Function(x As SlaveInfo) x.Name).ToList()

        For Each slave In slaves
            Dim entry As SlaveCounterComboBoxEntry = New SlaveCounterComboBoxEntry(slave)
            Me.cboSlave.Properties.Items.Add(entry)

            If slaveId.HasValue AndAlso slaveId.Value = slave.Id Then
                selectedSlave = entry
            End If
        Next

        If selectedSlave IsNot Nothing Then
            Me.cboSlave.SelectedItem = selectedSlave
        Else
            Me.cboSlave.EditValue = Me.cboSlave.Properties.Items(0)
        End If
    End Sub

    ''' <summary>
    ''' Fills the controls from mOrderTemplate, including the weekdays and the schedule range. It
    ''' then refreshes the amount mask and runtime, rounds the start time, and updates the control
    ''' state.
    ''' </summary>
    Private Sub LoadOrderTemplate()
        ' A template has no order number of its own, so the field shows a translated placeholder
        ' instead.
        Me.txtOrderNumber.EditValue = Translate._T("<Serienauftrag>")
        Me.txtReference.EditValue = Me.mOrderTemplate.Reference
        Me.txtDescription.EditValue = Me.mOrderTemplate.Description

        Me.FillSlaveCombBox(Me.mOrderTemplate.SlaveId)

        Me.InitSetupTimeCombo(Me.cboRealSetupTime, Me.mOrderTemplate.RealSetupTime)
        Me.InitSetupTimeCombo(Me.cboTargetSetupTime, Me.mOrderTemplate.TargetSetupTime)
        Me.txtFactor.EditValue = Me.mOrderTemplate.PiecesPerSignal
        Me.txtCorrectionAmount.EditValue = Me.mOrderTemplate.AmountCorrection
        Me.txtAmount.EditValue = Me.mOrderTemplate.TargetAmount
        Me.txtTimePerSignal.EditValue = Me.mOrderTemplate.TimePerSignal
        Me.chkOrderSeriesActive.Checked = Me.mOrderTemplate.ScheduleEnabled
        Me.txtStartTime.EditValue = Me.mOrderTemplate.TargetBeginTime
        Me.chkMonday.Checked = Me.mOrderTemplate.DayMon
        Me.chkTuesday.Checked = Me.mOrderTemplate.DayTue
        Me.chkWednesday.Checked = Me.mOrderTemplate.DayWed
        Me.chkThursday.Checked = Me.mOrderTemplate.DayThu
        Me.chkFriday.Checked = Me.mOrderTemplate.DayFri
        Me.chkSaturday.Checked = Me.mOrderTemplate.DaySat
        Me.chkSunday.Checked = Me.mOrderTemplate.DaySun
        Me.dateBeginSchedule.EditValue = Me.mOrderTemplate.ScheduleBeginDate
        Me.AutoStopTimeCheck.Checked = Me.mOrderTemplate.AutoStopTimeEnabled
        Me.AutoStopTimeSpinEdit.EditValue = Me.mOrderTemplate.AutoStopTime
        Me.AutoStopTimeDays.EditValue = Me.mOrderTemplate.AutoStopTimeDays
        Me.AutoStopTargetAmountCheck.Checked = Me.mOrderTemplate.AutoStopTargetAmount

        ' A template without an end date is shown as an endless series; otherwise the end-date
        ' option is selected and filled in.
        If Me.mOrderTemplate.ScheduleEndDate Is Nothing Then
            Me.optRepeatUntilEndless.Checked = True
            Me.dateEndSchedule.EditValue = Nothing
        Else
            Me.optRepeatUntilDate.Checked = True
            Me.dateEndSchedule.EditValue = Me.mOrderTemplate.ScheduleEndDate
        End If

        Me.UpdateAmountDecimals()
        Me.UpdateRuntime()
        Me.RoundOrderTemplateStartTimeValue()
        Me.SetDialogState()
    End Sub

    ''' <summary>
    ''' Fills a combo with setup times from 0 to 1425 minutes in 15-minute steps, 96 entries in all.
    ''' It then selects the entry that equals selectedMinutes. A value that is not on the grid, for
    ''' example 20 minutes, matches no entry and is written as free text.
    ''' </summary>
    Private Sub InitSetupTimeCombo(ByVal cbo As DevExpress.XtraEditors.ComboBoxEdit, ByVal selectedMinutes As Integer)
        Dim STEP_SIZE As Integer = 15
        Dim MAX_MINUTES As Integer = 1440 - STEP_SIZE

        Dim dtEntry As SetupTimeEntry

        cbo.Properties.Items.Clear()

        For i As Integer = 0 To MAX_MINUTES Step STEP_SIZE
            cbo.Properties.Items.Add(New SetupTimeEntry(i))
        Next

        ' SingleOrDefault is enough here because the generated minute values are unique, so at
        ' most one entry can match.
        dtEntry = cbo.Properties.Items.Cast(Of Object).SingleOrDefault(Function(qItem) (qItem.GetType() Is GetType(SetupTimeEntry) AndAlso DirectCast(qItem, SetupTimeEntry).Minutes = selectedMinutes))

        If dtEntry Is Nothing Then
            cbo.Text = UtilOld.MinutesToString(selectedMinutes)
        Else
            cbo.SelectedItem = dtEntry
        End If
    End Sub

    ''' <returns>True bei Erfolg</returns>
    Private Function SaveOrder() As Boolean
        ' A Nothing result means GetOrderObject has already shown a message and focused the
        ' invalid setup-time combo.
        Dim order As OrderProperties = Me.GetOrderObject()

        If order Is Nothing Then
            Return False
        End If

        Try
            ' On success mOrder is replaced by the object the service returns, which btnOk_Click
            ' then copies into mResultOrder.
            Me.mOrder = gService.SaveOrder(order, False)
            Return True

        Catch e As UserMessageException
            MsgBox(e.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)

            ' The exception type is compared exactly, so focus moves only for these four types;
            ' any other UserMessageException only shows its message.
            Select Case e.GetType()
                Case GetType(AutoStopTimeInvalidException)
                    AutoStopTimeSpinEdit.Focus()
                Case GetType(TimePerPieceRequiredException)
                    Me.txtTimePerSignal.Focus()
                Case GetType(PiecesPerSignalRequiredException)
                    Me.txtFactor.Focus()
                Case GetType(AmountRequiredException)
                    Me.txtAmount.Focus()
            End Select

            Return False
        End Try
    End Function

    ''' <returns>True bei Erfolg</returns>
    Private Function SaveOrderTemplate() As Boolean
        ' The template built from the controls replaces mOrderTemplate even if the save below
        ' fails, so the form keeps the user's latest edits.
        Dim template As OrderTemplateProperties = Me.GetOrderTemplateObject()
        If template Is Nothing Then Return False
        Me.mOrderTemplate = template

        ' When the repeat-by-count option is chosen, the count must be positive. Val turns an
        ' empty or non-numeric value into 0, which is rejected here.
        If Me.optRepeatUntilCount.Checked And Val(Me.txtRepeatUntilCount.EditValue) <= 0 Then
            MsgBox(Translate._T("Bitte geben Sie die Anzahl der Aufträge an."), MsgBoxStyle.Exclamation, gsAppTitle)
            Me.txtRepeatUntilCount.Focus()
            Return False
        End If

        Try
            ' The second argument is True in every mode except EditOrderTemplate, which is the
            ' only mode where the template already exists.
            mOrderTemplate = gService.SaveOrderTemplate(mOrderTemplate, (mOptions.Mode <> EditMode.EditOrderTemplate))
            Return True

        Catch e As UserMessageException
            MsgBox(e.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)

            ' As in SaveOrder, the exact exception type picks the control to focus; the template
            ' adds a schedule-date case and a missing-slave case.
            Select Case e.GetType()
                Case GetType(InvalidScheduleStartEndDateException)
                    Me.dateBeginSchedule.Focus()
                Case GetType(AutoStopTimeInvalidException)
                    AutoStopTimeSpinEdit.Focus()
                Case GetType(TimePerPieceRequiredException)
                    Me.txtTimePerSignal.Focus()
                Case GetType(AmountRequiredException)
                    Me.txtAmount.Focus()
                Case GetType(PiecesPerSignalRequiredException)
                    Me.txtFactor.Focus()
                Case GetType(SlaveRequiredException)
                    Me.cboSlave.Focus()
            End Select

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Matches the decimal places of the amount and correction fields to the pieces-per-signal
    ''' factor. For example, if the count returned for the factor is 2, the mask becomes the format
    ''' letter followed by 2.
    ''' </summary>
    Private Sub UpdateAmountDecimals()
        Dim decimalPlaces As Decimal = Util.GetDecimalsCount(Me.txtFactor.EditValue)

        Me.txtAmount.Properties.Mask.EditMask = Translate._C("n") & decimalPlaces
        Me.txtCorrectionAmount.Properties.Mask.EditMask = Translate._C("n") & decimalPlaces
    End Sub

    ''' <summary>
    ''' Runtime in seconds is amount / factor * timePerSignal + target setup minutes * 60. For
    ''' example, amount 100, factor 2, 30 per signal and 15 minutes of setup give 50 * 30 + 900 =
    ''' 2400 seconds. It returns Nothing when the factor is 0 or the result exceeds
    ''' Integer.MaxValue.
    ''' </summary>
    Private Function GetCalculatedRuntime(ByVal roundToFullMinutes As Boolean) As Integer?
        Dim factor As Decimal = Me.txtFactor.EditValue
        Dim timePerSignal As Decimal = Me.txtTimePerSignal.EditValue
        Dim amount As Decimal = Me.txtAmount.EditValue
        Dim targetSetupTimeInSeconds As Integer

        Try
            ' Setup-time text that cannot be parsed is treated as 0 seconds, so the display still
            ' shows a runtime while the user is typing.
            targetSetupTimeInSeconds = SetupTimeEntry.FromString(Me.cboTargetSetupTime.Text).Minutes * 60
        Catch ex As ArgumentException
            targetSetupTimeInSeconds = 0
        End Try

        If factor = 0 Then Return Nothing

        Dim targetRuntime As Decimal = (amount / factor) * timePerSignal + targetSetupTimeInSeconds

        If targetRuntime > Integer.MaxValue Then
            Return Nothing
        End If

        ' Without rounding, Convert.ToInt32 rounds the decimal to the nearest whole second.
        If roundToFullMinutes = False Then Return Convert.ToInt32(targetRuntime)

        ' A zero runtime is raised to one full minute, so a rounded runtime is never shorter than
        ' 60 seconds.
        If targetRuntime = 0 Then targetRuntime = 60

        ' Rounds up to the next full minute. For example, 125 seconds leaves remainder 5, so 55 is
        ' added and the result is 180 seconds.
        If targetRuntime Mod 60 <> 0 Then targetRuntime += (60 - (targetRuntime Mod 60))

        Return Convert.ToInt32(targetRuntime)
    End Function

    ''' <summary>
    ''' Writing the value back raises txtStartTime_EditValueChanged again with the processed value.
    ''' </summary>
    Private Sub RoundOrderTemplateStartTimeValue()
        Me.txtStartTime.EditValue = DateTimeToolBox.DateTimeWithMinutePrecision(CDate(Me.txtStartTime.EditValue))
    End Sub

    ''' <summary>
    ''' Shows the unrounded runtime as a time span, or a dash when GetCalculatedRuntime returns
    ''' Nothing.
    ''' </summary>
    Private Sub UpdateRuntime()
        Dim time As Integer? = Me.GetCalculatedRuntime(False)

        If time IsNot Nothing Then
            Me.txtRuntime.Text = Util.FormatTimeSpanForDisplay(New TimeSpan(0, 0, time.Value))
        Else
            Me.txtRuntime.Text = Translate._T("-")
        End If
    End Sub

    ''' <summary>
    ''' Derives the caption, the template group's visibility and the enabled, read-only and visible
    ''' state of the controls from the mode, the radio buttons and the loaded order. Handlers call
    ''' it after every change that affects these states.
    ''' </summary>
    Private Sub SetDialogState()
        Select Case mOptions.Mode
            ' In the create modes the caption and template group follow the order/template radio
            ' choice, and only here can the type be switched.
            Case EditMode.CreateNewOrder, EditMode.CreateNewOrderOrOrderTemplate
                If Me.OrderTemplateRadioButton.Checked Then
                    Me.Text = Translate._T("Serienauftrag erfassen")
                    Me.OrderTemplateOptionsGroupBox.Visible = True
                Else
                    Me.Text = Translate._T("Auftrag erfassen")
                    Me.OrderTemplateOptionsGroupBox.Visible = False
                End If
                Me.TypeRadioGroup.Enabled = True

            Case EditMode.CopyOrder
                Me.Text = Translate._T("Auftrag kopieren")
                Me.OrderTemplateOptionsGroupBox.Visible = False
                Me.TypeRadioGroup.Enabled = False

            Case EditMode.EditOrderTemplate
                Me.Text = Translate._T("Serienauftrag bearbeiten")
                Me.OrderTemplateOptionsGroupBox.Visible = True
                Me.TypeRadioGroup.Enabled = False

            Case EditMode.EditOrder
                Me.Text = Translate._T("Auftrag bearbeiten")
                Me.OrderTemplateOptionsGroupBox.Visible = False
                Me.TypeRadioGroup.Enabled = False

            Case Else
                Throw New InvalidEnumException
        End Select
        Me.lblType.Enabled = Me.TypeRadioGroup.Enabled

        ' Wenn wir erst den Auftrag erfasst haben, bevor wir auf "Serienauftrag" umstellen,
        ' dann sollen die Zeiten des Auftrags eingesetzt werden, auch wenn sie evtl. leer sind
        If mOptions.Mode <> EditMode.EditOrderTemplate AndAlso Me.mOrderTemplate Is Nothing Then
            Me.txtStartTime.EditValue = Me.mOrder.RealBeginTime
        End If

        ' Switching to a template is allowed only in CreateNewOrderOrOrderTemplate and
        ' EditOrderTemplate modes.
        If (mOptions.Mode = EditMode.EditOrder OrElse mOptions.Mode = EditMode.CreateNewOrder) = True OrElse mOptions.Mode = EditMode.CopyOrder Then
            Me.OrderTemplateRadioButton.Enabled = False
        Else
            Me.OrderTemplateRadioButton.Enabled = True
        End If

        If mOptions.Mode <> EditMode.EditOrderTemplate AndAlso Not OrderTemplateRadioButton.Checked Then
            If Me.mOrder Is Nothing = False Then
                Me.txtOrderNumber.EditValue = Me.mOrder.Number
            Else
                Me.txtOrderNumber.EditValue = "" ' Test Problem bei leerer mOrder - workaround 
            End If

        End If

        ' The slave is fixed when the caller presets one, or when an existing order is edited that
        ' is not stopped.
        Me.cboSlave.Properties.ReadOnly = ((mOptions.PresetSlaveId.HasValue) OrElse (mOptions.Mode = EditMode.EditOrder AndAlso mOrder.OrderState <> OrderState.Stopped))

        ' Templates have no correction amount or real setup time, and GetOrderTemplateObject sets
        ' both to 0, so these fields are disabled whenever a template is edited or selected.
        If mOptions.Mode = EditMode.EditOrderTemplate Then
            Me.txtStartTime.ReadOnly = False
            Me.txtStartTime.TabStop = True
            Me.txtCorrectionAmount.Enabled = False
            Me.lblCorretionAmount.Enabled = Me.txtCorrectionAmount.Enabled
            Me.lblCorretionAmountUnit.Enabled = Me.txtCorrectionAmount.Enabled
            Me.cboRealSetupTime.Enabled = False
            Me.lblRealSetupTime.Enabled = Me.cboRealSetupTime.Enabled
            Me.lblRealSetupTimeUnit.Enabled = Me.cboRealSetupTime.Enabled
        Else
            Me.txtCorrectionAmount.Enabled = Not Me.OrderTemplateRadioButton.Checked
            Me.lblCorretionAmount.Enabled = Me.txtCorrectionAmount.Enabled
            Me.lblCorretionAmountUnit.Enabled = Me.txtCorrectionAmount.Enabled
            Me.cboRealSetupTime.Enabled = Not Me.OrderTemplateRadioButton.Checked
            Me.lblRealSetupTime.Enabled = Me.cboRealSetupTime.Enabled
            Me.lblRealSetupTimeUnit.Enabled = Me.cboRealSetupTime.Enabled
        End If

        ' For a completed order every auto-stop control is locked; otherwise the time and day
        ' fields are enabled only while auto-stop by time is checked.
        If Me.mOrder IsNot Nothing AndAlso Me.mOrder.OrderState = OrderState.Completed Then
            Me.AutoStopTimeCheck.Enabled = False
            Me.AutoStopTimeCheck.TabStop = False
            Me.AutoStopTimeSpinEdit.ReadOnly = True
            Me.AutoStopTimeSpinEdit.TabStop = False
            Me.AutoStopTimeDays.ReadOnly = True
            Me.AutoStopTimeDays.TabStop = False
            Me.AutoStopTargetAmountCheck.Enabled = False
            Me.AutoStopTargetAmountCheck.TabStop = False
        Else
            Me.AutoStopTimeSpinEdit.Enabled = Me.AutoStopTimeCheck.Checked
            Me.AutoStopTimeAtLabel.Enabled = Me.AutoStopTimeSpinEdit.Enabled
            Me.AutoStopTimeDays.Enabled = Me.AutoStopTimeSpinEdit.Enabled
        End If

        ' The start panel is usable only for an order without a template in the create and copy
        ' modes, or when editing an order that is stopped or suspended. Those are the states
        ' SaveAndStartOrder accepts.
        If (
            (Me.mOrderTemplate Is Nothing) AndAlso
            ((mOptions.Mode = EditMode.CreateNewOrder) Or
            (mOptions.Mode = EditMode.CopyOrder) Or
            (mOptions.Mode = EditMode.CreateNewOrderOrOrderTemplate) Or
            ((mOptions.Mode = EditMode.EditOrder AndAlso mOrder.OrderState = OrderState.Stopped) Or
            (mOptions.Mode = EditMode.EditOrder AndAlso mOrder.OrderState = OrderState.Suspended)))
            ) Then

            Me.cmpnStart.Enabled = True
            Me.cmpnStart.Visible = True

        ElseIf ((mOptions.Mode = EditMode.CreateNewOrder) Or (mOptions.Mode = EditMode.CreateNewOrderOrOrderTemplate)) Then

            Me.cmpnStart.Enabled = False
            Me.cmpnStart.Visible = True

        Else
            Me.cmpnStart.Visible = False
        End If

        ' Only the repeat-until field that matches the selected option can be edited or reached
        ' with Tab.
        Me.dateEndSchedule.Properties.ReadOnly = Not Me.optRepeatUntilDate.Checked
        Me.dateEndSchedule.TabStop = Not Me.dateEndSchedule.Properties.ReadOnly
        Me.txtRepeatUntilCount.Properties.ReadOnly = Not Me.optRepeatUntilCount.Checked
        Me.txtRepeatUntilCount.TabStop = Not Me.txtRepeatUntilCount.Properties.ReadOnly
        ' An endless series has neither a count nor an end date, so both are cleared.
        If Me.optRepeatUntilEndless.Checked Then
            Me.txtRepeatUntilCount.Text = 0
            Me.dateEndSchedule.EditValue = Nothing
        End If

        ' Applied in every mode, independent of the panel state above.
        Me.btnStartOrder.Enabled = Configuration.UserPermission.CanStartOrder
    End Sub

    ''' <summary>
    ''' Builds an order DTO from the controls, starting from the stored record, or a new object when
    ''' mOrder is Nothing. Setup-time combos are parsed first: on an invalid entry a message is
    ''' shown, the combo is focused and Nothing is returned. Callers treat Nothing as validation
    ''' failure.
    ''' </summary>
    Private Function GetOrderObject() As OrderProperties
        Dim ret, orderList As OrderProperties, newRealSetupTime As SetupTimeEntry, newTargetSetupTime As SetupTimeEntry

        Try
            newRealSetupTime = SetupTimeEntry.FromString(Me.cboRealSetupTime.Text)
        Catch e As ArgumentException
            MsgBox(Translate._T("Die Ist Rüstzeit ist ungültig."), MsgBoxStyle.Exclamation, gsAppTitle)
            Me.cboRealSetupTime.Focus()

            Return Nothing
        End Try

        Try
            newTargetSetupTime = SetupTimeEntry.FromString(Me.cboTargetSetupTime.Text)
        Catch e As ArgumentException
            MsgBox(Translate._T("Die Soll Rüstzeit ist ungültig."), MsgBoxStyle.Exclamation, gsAppTitle)
            Me.cboTargetSetupTime.Focus()

            Return Nothing
        End Try

        ' Wenn der Auftrag bereits existiert, denn haben wir von diesem gesaveten Auftrag das Order-Objekt
        If mOrder IsNot Nothing Then
            ' Reloading from the service keeps every field this form does not show as it is
            ' stored; only the fields assigned below are overwritten.
            orderList = gService.GetOrderById(mOrder.Id.Value)
        Else
            ' Wenn wir erst noch den Auftrag erstellen, dann habe ich nur das Order-Objekt
            orderList = New OrderProperties()
        End If

        orderList.Reference = Me.txtReference.Text
        orderList.Description = Me.txtDescription.Text
        ' Any selected item that is not a slave entry, such as the no-slave entry, clears the
        ' slave.
        Dim slaveCC As SlaveCounterComboBoxEntry = TryCast(Me.cboSlave.SelectedItem, SlaveCounterComboBoxEntry)
        If (slaveCC IsNot Nothing) Then
            orderList.SlaveId = slaveCC.SlaveInfo.Id
        Else
            orderList.SlaveId = Nothing
        End If

        orderList.PiecesPerSignal = Me.txtFactor.EditValue
        orderList.TimePerSignal = Me.txtTimePerSignal.EditValue
        orderList.AmountCorrection = Me.txtCorrectionAmount.EditValue
        orderList.TargetAmount = Me.txtAmount.EditValue
        orderList.TargetSetupTime = newTargetSetupTime.Minutes
        orderList.RealSetupTime = newRealSetupTime.Minutes

        orderList.AutoStopTimeEnabled = Me.AutoStopTimeCheck.Checked
        orderList.AutoStopTime = Me.AutoStopTimeSpinEdit.Time
        orderList.AutoStopTimeDays = CInt(Me.AutoStopTimeDays.EditValue)
        orderList.AutoStopTargetAmount = Me.AutoStopTargetAmountCheck.Checked

        ' The target end time is recomputed from the new values before the object is returned.
        UpdateTargetEndTime(orderList)

        ret = orderList

        Return ret
    End Function

    ''' <summary>
    ''' Sets TargetEndTime to TargetBeginTime plus the gross runtime the service reports for the
    ''' current time. It does nothing unless the order has both a slave and a target begin time.
    ''' </summary>
    Private Sub UpdateTargetEndTime(ByVal order As OrderProperties)
        If Not order.SlaveId.HasValue Then Return
        If Not order.TargetBeginTime.HasValue Then Return

        Dim runtime As TimeSpan = MainModule.gService.GetTotalGrossOrderRuntime(order, Date.Now)
        order.TargetEndTime = order.TargetBeginTime.Value.Add(runtime)
    End Sub

    ''' <summary>
    ''' Builds a template DTO. For an existing template the schedule comes from the controls. For a
    ''' new one the schedule defaults to the current weekday only, starting today, endless,
    ''' beginning now. The shared order fields come from GetOrderObject, so this returns Nothing
    ''' when that fails.
    ''' </summary>
    Private Function GetOrderTemplateObject() As OrderTemplateProperties
        Dim ret As OrderTemplateProperties = New OrderTemplateProperties()

        If mOrderTemplate IsNot Nothing Then
            ' Datensatz vorhanden
            ret.Id = Me.mOrderTemplate.Id
            ret.DayMon = Me.chkMonday.Checked
            ret.DayTue = Me.chkTuesday.Checked
            ret.DayWed = Me.chkWednesday.Checked
            ret.DayThu = Me.chkThursday.Checked
            ret.DayFri = Me.chkFriday.Checked
            ret.DaySat = Me.chkSaturday.Checked
            ret.DaySun = Me.chkSunday.Checked
            ret.ScheduleBeginDate = CDate(Me.dateBeginSchedule.EditValue)
            ' The schedule start and end dates are reduced to their date part, so the time of day
            ' is held only by TargetBeginTime.
            ret.ScheduleBeginDate = ret.ScheduleBeginDate.Date
            If Me.optRepeatUntilEndless.Checked Then
                ret.ScheduleEndDate = Nothing
            Else
                ret.ScheduleEndDate = DirectCast(Me.dateEndSchedule.EditValue, Date?)
                If ret.ScheduleEndDate IsNot Nothing Then ret.ScheduleEndDate = ret.ScheduleEndDate.Value.Date
            End If
            ret.TargetBeginTime = CDate(Me.txtStartTime.EditValue)
            ret.TargetEndTime = Nothing

        Else
            ' Neuer Datensatz
            ret.DayMon = (System.DateTime.Now.Date.DayOfWeek = DayOfWeek.Monday)
            ret.DayTue = (System.DateTime.Now.Date.DayOfWeek = DayOfWeek.Tuesday)
            ret.DayWed = (System.DateTime.Now.Date.DayOfWeek = DayOfWeek.Wednesday)
            ret.DayThu = (System.DateTime.Now.Date.DayOfWeek = DayOfWeek.Thursday)
            ret.DayFri = (System.DateTime.Now.Date.DayOfWeek = DayOfWeek.Friday)
            ret.DaySat = (System.DateTime.Now.Date.DayOfWeek = DayOfWeek.Saturday)
            ret.DaySun = (System.DateTime.Now.Date.DayOfWeek = DayOfWeek.Sunday)
            ret.ScheduleBeginDate = Now.Date
            ret.ScheduleEndDate = Nothing
            ret.TargetBeginTime = Now
            ret.TargetEndTime = Nothing
        End If

        ret.ScheduleEnabled = Me.chkOrderSeriesActive.Checked

        ' Goes through the same validation and service reload as saving an order, so each schedule
        ' recalculation can show the setup-time message and queries the service.
        Dim orderObject As OrderProperties = Me.GetOrderObject()
        If orderObject Is Nothing Then Return Nothing

        ret.Reference = orderObject.Reference
        ret.Description = orderObject.Description
        ret.SlaveId = orderObject.SlaveId
        ret.TargetAmount = orderObject.TargetAmount
        ret.TimePerSignal = orderObject.TimePerSignal
        ret.TargetSetupTime = orderObject.TargetSetupTime
        ret.PiecesPerSignal = orderObject.PiecesPerSignal
        ret.AutoStopTimeEnabled = orderObject.AutoStopTimeEnabled
        ret.AutoStopTime = orderObject.AutoStopTime
        ret.AutoStopTimeDays = orderObject.AutoStopTimeDays
        ret.AutoStopTargetAmount = orderObject.AutoStopTargetAmount

        ' Für die Zeitenberechnung beim Beginn des Auftrags
        ' dürfen die Rüstzeiten nie enthalten sein
        ret.RealSetupTime = 0
        ret.AmountCorrection = 0

        ' Uses the runtime rounded up to whole minutes. For example, 2400 seconds from a begin
        ' time of 08:00 gives an end time of 08:40. When no runtime can be calculated, the end
        ' time equals the begin time.
        Dim runtime As Integer? = GetCalculatedRuntime(True)
        If runtime Is Nothing Then
            ret.TargetEndTime = ret.TargetBeginTime
        Else
            ret.TargetEndTime = ret.TargetBeginTime.AddSeconds(runtime.Value)
        End If

        ' The auto-stop values are taken from the controls again, overwriting the ones copied from
        ' the order object above.
        ret.AutoStopTimeEnabled = Me.AutoStopTimeCheck.Checked
        ret.AutoStopTime = Me.AutoStopTimeSpinEdit.Time
        ret.AutoStopTimeDays = Me.AutoStopTimeDays.EditValue
        ret.AutoStopTargetAmount = Me.AutoStopTargetAmountCheck.Checked

        Return ret
    End Function

    ''' <returns>True bei Erfolg</returns>
    Private Function SaveAndStartOrder() As Boolean
        If Me.mOrderTemplate IsNot Nothing Then Return False

        If Not Me.SaveOrder() Then Return False

        ' Reloaded after saving, so the state and auto-stop checks use the stored values.
        Dim order As OrderProperties = MainModule.gService.GetOrderById(Me.mOrder.Id.Value)

        ' Only the time of day is compared. For example, with auto-stop at 14:00 and a service
        ' time of 15:30, the start is refused when AutoStopTimeDays is below 2, but allowed with 2
        ' or more days.
        If order.AutoStopTimeEnabled AndAlso order.AutoStopTime.TimeOfDay < MainModule.gService.GetNow().TimeOfDay AndAlso order.AutoStopTimeDays < 2 Then
            MsgBox(Translate._T("Der Auftrag kann nicht gestartet werden, da die vorgegebene Endzeit bereits erreicht ist."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Me.AutoStopTimeSpinEdit.Focus()
            Return False
        End If

        Try
            ' Only stopped or suspended orders can be started, the same states for which
            ' SetDialogState enables the start panel.
            Select Case order.OrderState
                Case OrderState.Stopped, OrderState.Suspended
                    MainModule.gService.StartOrder(order.Id.Value)
                    Return True
                Case Else
                    Throw New WrongOrderStateException()
            End Select

        Catch ex As SlaveWorkingException When Configuration.UserPermission.CanStopOrder
            If MsgBox(ex.Message & vbCrLf & vbCrLf & Translate._T("Möchten Sie den laufenden Auftrag beenden und diesen Auftrag starten?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, gsAppTitle) = MsgBoxResult.Yes Then
                MainModule.gService.StopOrder(ex.OrderId)
                ' After the running order on that slave is stopped, the whole save-and-start
                ' sequence runs again, including a fresh save and state check.
                Return Me.SaveAndStartOrder()
            End If
            Return False

        Catch ex As UserMessageException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsAppTitle)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Completes the schedule from whichever repeat option is selected: a count gives the end date,
    ''' an end date gives the count, and endless gives neither. Both values are written back, and
    ''' changing them can raise the handlers of those two controls, which call this method again.
    ''' </summary>
    Private Sub CalculateEndSchedule()
        Dim scheduleInfo As OrderTemplateScheduleTimeInfo = Nothing
        Dim template As OrderTemplateProperties = Me.GetOrderTemplateObject()
        If template Is Nothing Then Return

        If Me.optRepeatUntilCount.Checked Then
            scheduleInfo = DTOToolBox.OrderTemplate.GetOrderTemplateScheduleInfo(template, Nothing, CInt(Me.txtRepeatUntilCount.EditValue))
        ElseIf Me.optRepeatUntilEndless.Checked Then
            scheduleInfo = DTOToolBox.OrderTemplate.GetOrderTemplateScheduleInfo(template, Nothing, Nothing)
        ElseIf Me.optRepeatUntilDate.Checked Then
            scheduleInfo = DTOToolBox.OrderTemplate.GetOrderTemplateScheduleInfo(template, CDate(Me.dateEndSchedule.EditValue), Nothing)
        End If

        ' When no repeat option is checked, scheduleInfo stays Nothing and the null-conditional
        ' operator clears both fields.
        Me.dateEndSchedule.EditValue = scheduleInfo?.ScheduleEndDate
        Me.txtRepeatUntilCount.EditValue = scheduleInfo?.RepeatCount
    End Sub

#End Region

#Region "Events"
    ''' <summary>
    ''' Saves as a template only when a template object exists and the mode and radio button allow
    ''' it; otherwise it saves an order. A failed save keeps the dialog open.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Dim useOrderTemplate As Boolean = False

        If Me.mOptions.Mode = EditMode.CreateNewOrderOrOrderTemplate AndAlso Me.OrderTemplateRadioButton.Checked AndAlso mOrderTemplate IsNot Nothing Then
            useOrderTemplate = True
        ElseIf Me.mOptions.Mode = EditMode.EditOrderTemplate AndAlso mOrderTemplate IsNot Nothing Then
            useOrderTemplate = True
        End If

        If useOrderTemplate Then
            If Not Me.SaveOrderTemplate Then Exit Sub
            Me.mResultOrderTemplate = mOrderTemplate

        Else
            If Not Me.SaveOrder Then Exit Sub
            Me.mResultOrder = mOrder
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub EditOrderForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus goes to the type choice when it can be changed, otherwise to the first editable
        ' field.
        If Me.TypeRadioGroup.Enabled = True Then
            Me.OrderRadioButton.Focus()
        Else
            Me.txtReference.Focus()
        End If
    End Sub

    Private Sub txtFactor_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactor.EditValueChanged
        If mLoadCompleted = False Then Exit Sub
        ' A new factor changes both the decimal places of the amount fields and the runtime, so
        ' both are refreshed.
        Me.UpdateAmountDecimals()
        Me.UpdateRuntime()
    End Sub

    Private Sub txtAmount_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.EditValueChanged
        If mLoadCompleted = False Then Exit Sub
        Me.UpdateRuntime()
    End Sub

    Private Sub txtTimePerSignal_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTimePerSignal.EditValueChanged
        If mLoadCompleted = False Then Exit Sub
        Me.UpdateRuntime()
    End Sub

    Private Sub cboTargetSetupTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTargetSetupTime.TextChanged
        If mLoadCompleted = False Then Exit Sub
        Me.UpdateRuntime()
    End Sub

    Private Sub btnStartOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartOrder.Click
        ' On failure the dialog stays open, and the message has already been shown by
        ' SaveAndStartOrder.
        If Not Me.SaveAndStartOrder Then Exit Sub

        Me.mResultOrder = mOrder
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unlike the runtime handlers, this and the other schedule handlers below do not check
    ''' mLoadCompleted.
    ''' </summary>
    Private Sub txtRepeatUntilCount_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRepeatUntilCount.EditValueChanged
        Me.CalculateEndSchedule()
    End Sub

    Private Sub txtStartTime_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartTime.EditValueChanged
        ' Clearing the field skips rounding; any other value is processed and written back.
        If Me.txtStartTime.EditValue Is Nothing Then Exit Sub
        Me.RoundOrderTemplateStartTimeValue()
    End Sub

    Private Sub AutoStopTimeCheck_EditValueChanged(sender As Object, e As EventArgs) Handles AutoStopTimeCheck.EditValueChanged
        Me.SetDialogState()
    End Sub

    Private Sub AutoStopTargetAmountCheck_EditValueChanged(sender As Object, e As EventArgs) Handles AutoStopTargetAmountCheck.EditValueChanged
        Me.SetDialogState()
    End Sub

    Private Sub optRepeatUntilDate_CheckedChanged(sender As Object, e As EventArgs) Handles optRepeatUntilDate.CheckedChanged
        Me.CalculateEndSchedule()
        Me.SetDialogState()
    End Sub

    Private Sub optRepeatUntilCount_CheckedChanged(sender As Object, e As EventArgs) Handles optRepeatUntilCount.CheckedChanged
        Me.CalculateEndSchedule()
        Me.SetDialogState()
    End Sub

    Private Sub optRepeatUntilEndless_CheckedChanged(sender As Object, e As EventArgs) Handles optRepeatUntilEndless.CheckedChanged
        Me.CalculateEndSchedule()
        Me.SetDialogState()
    End Sub

    Private Sub dateBeginSchedule_EditValueChanged(sender As Object, e As EventArgs) Handles dateBeginSchedule.EditValueChanged
        Me.CalculateEndSchedule()
    End Sub

    Private Sub dateEndSchedule_EditValueChanged(sender As Object, e As EventArgs) Handles dateEndSchedule.EditValueChanged
        Me.CalculateEndSchedule()
    End Sub

    Private Sub chkMonday_CheckedChanged(sender As Object, e As EventArgs) Handles chkMonday.CheckedChanged
        Me.CalculateEndSchedule()
    End Sub

    Private Sub chkTuesday_CheckedChanged(sender As Object, e As EventArgs) Handles chkTuesday.CheckedChanged
        Me.CalculateEndSchedule()
    End Sub

    Private Sub chkWednesday_CheckedChanged(sender As Object, e As EventArgs) Handles chkWednesday.CheckedChanged
        Me.CalculateEndSchedule()
    End Sub

    Private Sub chkThursday_CheckedChanged(sender As Object, e As EventArgs) Handles chkThursday.CheckedChanged
        Me.CalculateEndSchedule()
    End Sub

    Private Sub chkFriday_CheckedChanged(sender As Object, e As EventArgs) Handles chkFriday.CheckedChanged
        Me.CalculateEndSchedule()
    End Sub

    Private Sub chkSaturday_CheckedChanged(sender As Object, e As EventArgs) Handles chkSaturday.CheckedChanged
        Me.CalculateEndSchedule()
    End Sub

    Private Sub chkSunday_CheckedChanged(sender As Object, e As EventArgs) Handles chkSunday.CheckedChanged
        Me.CalculateEndSchedule()
    End Sub

    Private Sub chkOrderSeriesActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkOrderSeriesActive.CheckedChanged
        Me.SetDialogState()
    End Sub

    ''' <summary>
    ''' Restores the saved window position; the Catch only rethrows, so errors reach the caller
    ''' unchanged.
    ''' </summary>
    Private Sub EditOrderForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves the window position on every close, whether the dialog ended with OK or was cancelled.
    ''' </summary>
    Private Sub EditOrderForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Choosing the order type discards the template being built, except when an existing template
    ''' is edited.
    ''' </summary>
    Private Sub OrderRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles OrderRadioButton.CheckedChanged
        If Me.OrderRadioButton.Checked AndAlso
            (Me.mOptions.Mode <> EditMode.EditOrderTemplate) Then
            mOrderTemplate = Nothing
        End If

        Me.SetDialogState()
    End Sub

    Private Sub OrderTemplateRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles OrderTemplateRadioButton.CheckedChanged
        ' On first switch to the template type, a template is built from the current order fields.
        ' If that fails because a setup time is invalid, the order type is selected again.
        ' Otherwise the template is loaded into the controls and its series is activated.
        If Me.OrderTemplateRadioButton.Checked AndAlso Me.mOrderTemplate Is Nothing Then

            mOrderTemplate = GetOrderTemplateObject()

            If mOrderTemplate Is Nothing Then
                Me.OrderRadioButton.Checked = True
                Exit Sub
            End If
            Me.LoadOrderTemplate()
            Me.chkOrderSeriesActive.Checked = True
        End If

        ' Leaving the template type while a template exists asks for confirmation; Cancel selects
        ' the template type again.
        If Not Me.OrderTemplateRadioButton.Checked AndAlso Me.mOrderTemplate IsNot Nothing Then
            Dim ret As MsgBoxResult = MsgBox(Translate._T("Die Einstellungen zum Serienauftrag werden durch diese Aktion verworfen."),
                                    MessageBoxButtons.OKCancel, MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me)
            If ret = MsgBoxResult.Cancel Then
                Me.OrderTemplateRadioButton.Checked = True
            End If
        End If

        Me.SetDialogState()
    End Sub

#End Region

End Class
End Namespace
