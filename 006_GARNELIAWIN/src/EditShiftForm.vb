' Shows a modal dialog that edits a shift's name and its weekly working times, used to add, edit
' or copy a shift. ShowDialog clones the given shift and wraps its times, sorted by start weekday
' and time of day, in row objects held in a binding list that feeds the grid. Grid row validation
' and the OK button share the same checks: a 1 to 7 range for each row's weekdays, then misorder
' and overlap tests across all rows. On OK the name and times go back into the clone, and a
' further clone without slave shifts is saved through gService. The returned id is kept, and only
' then does the dialog close with OK.
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports GARNELIA.WIN.DTO

Public Class EditShiftForm

#Region "Fields"
    ''' <summary>
    ''' Working copy of the shift. The caller's object is replaced only on OK, so edits made before
    ''' Cancel never reach it.
    ''' </summary>
    Private mShift As Shift
    Private mMode As EditMode
    ''' <summary>
    ''' Cache for GetShowUserNotification. It stays Nothing until first computed, so the slave-shift
    ''' test runs once per dialog instance.
    ''' </summary>
    Private mShowUserNotification As Boolean? = Nothing
    ''' <summary>
    ''' Each row wraps a ShiftTime DTO, so grid edits change the DTOs directly.
    ''' AcceptDialogButton_Click later reads the DTOs back from this list.
    ''' </summary>
    Private ReadOnly mShiftTimeRows As System.ComponentModel.IBindingList = New System.ComponentModel.BindingList(Of ShiftTimeRow)
#End Region

#Region "Enums"
    Public Enum EditMode
        AddNew
        Edit
        Copy
    End Enum
#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()

        GridWeekdayEditorHelper.SetDatasource(Me.GridWeekdayEditor)
        Me.ShiftTimesGridControl.DataSource = mShiftTimeRows
    End Sub
#End Region

#Region "Public Methods - Dialog"
    ''' <summary>Shows this editing dialog for adding or editing a shift.</summary>
    ''' <param name="mode">Determines the function of this editing dialog.</param>
    ''' <param name="shift">The shift to add or edit. If 'mode' specifies to add a new shift, 
    ''' this parameter may supplied with a <c>Shift</c> containing defaults
    ''' or 'nothing'.</param>
    ''' <param name="owner">The owner of this dialog.</param>
    ''' <returns>True, if the shift was successfully edited and the user chose "OK"; False, if the user 
    ''' chose "Cancel" and changes have to be discarded.
    ''' In the latter case, <paramref name="shift"/> WILL contain unchanged values or defaults for a new
    ''' shift.</returns>
    Public Overloads Function ShowDialog(mode As EditMode, ByRef shift As Shift, owner As IWin32Window) As Boolean
        ' The mode must be set before SetDialogState, which picks the title and the notification
        ' visibility from it.
        mMode = mode
        ' A missing shift becomes a new DTO with an empty name, so the following lines can assume
        ' a shift exists.
        If shift Is Nothing Then shift = DTOToolBox.Shift.CreateNewShiftDto("", Nothing)

        ' The caller's shift is never edited in place. The ByRef parameter is reassigned only when
        ' the result is OK.
        mShift = DirectCast(shift.Clone(), Shift)
        Me.ShiftNameText.Text = mShift.Name
        ' Cancel is the default result, so closing the window any other way counts as Cancel. Only
        ' the accept handler sets OK.
        Me.DialogResult = DialogResult.Cancel
        ' Rows are ordered by start weekday, then by start time of day. For example, Tuesday 08:00
        ' comes before Tuesday 14:00, and both come before any Wednesday time. The existing DTOs
        ' are wrapped, not recreated.
        mShift.ShiftTimes.OrderBy(Function(s) s.StartDayOfWeek).ThenBy(Function(s) s.StartTime.TimeOfDay).ToList().ForEach(Sub(st) mShiftTimeRows.Add(New ShiftTimeRow(st)))
        SetDialogState()

        ' A result of OK can only come from AcceptDialogButton_Click after a successful save.
        If Me.ShowDialog(owner) = DialogResult.OK Then
            ' The caller receives the working copy, carrying the id assigned by the save.
            shift = mShift
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Eventhandlers - General Dialog Components"
    Private Sub AcceptDialogButton_Click(sender As Object, e As EventArgs) Handles AcceptDialogButton.Click
        ' ValidateDialog has already shown its message, so the dialog simply stays open.
        If Not ValidateDialog() Then
            Return
        End If

        Dim shiftName As String = ShiftNameText.EditValue
        mShift.Name = shiftName.Trim()
        ' The cast works because the field is a BindingList(Of ShiftTimeRow). Rows deleted in the
        ' grid are no longer in the list, so they drop out of the shift.
        mShift.ShiftTimes = TryCast(mShiftTimeRows, IList(Of ShiftTimeRow)).Select(Function(qItem As ShiftTimeRow) qItem.Dto).ToList()

        Dim mode As SaveDTOMode
        ' New and copied shifts use SimpleSave, and edits of an existing shift use
        ' OptimisticCheckSave. Any other mode throws.
        Select Case mMode
            Case EditMode.AddNew, EditMode.Copy
                mode = SaveDTOMode.SimpleSave
            Case EditMode.Edit
                mode = SaveDTOMode.OptimisticCheckSave
            Case Else
                Throw New InvalidEnumException()
        End Select

        ' Clone the shift and remove all additional dtos.
        Dim clonedDto = DirectCast(mShift.Clone(), Shift)
        ' Only the copy sent to the service loses its slave shifts. mShift keeps its own list for
        ' the caller.
        clonedDto.SlaveShifts = New List(Of SlaveShift)()

        Try
            ' Only the id is taken from the returned shift. All other fields stay as edited.
            mShift.Id = gService.SaveShiftCore(clonedDto, mode).Id
        Catch ex As UserMessageException
            ' The message is shown and the dialog stays open so the user can correct and retry.
            ' Other exception types are not caught here.
            GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return
        End Try

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub EditShiftForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The window position is stored on close and restored in EditShiftForm_Load.
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub EditShiftForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Eventhandlers - ViewShiftTimes Grid"
    Private Sub ViewShiftTimes_ValidateRow(sender As Object, e As ValidateRowEventArgs) Handles ViewShiftTimes.ValidateRow
        ' A non-null message marks the row invalid and becomes the ErrorText that
        ' InvalidRowException shows.
        Dim errorMessage As String = ValidateShiftTimeRow(TryCast(e.Row, ShiftTimeRow))

        If errorMessage IsNot Nothing Then
            e.Valid = False
            e.ErrorText = errorMessage
        Else
            e.Valid = True
        End If
    End Sub

    Private Sub ViewShiftTimes_InvalidRowException(sender As Object, e As InvalidRowExceptionEventArgs) Handles ViewShiftTimes.InvalidRowException
        ' The grid's error text is embedded in a question asking whether to correct the data. The
        ' default button is No.
        Dim message As String = Translate._T("%1" & vbCrLf & vbCrLf & " Wollen Sie die Daten korrigieren?", e.ErrorText)
        ' Yes sets NoAction so the row stays for correction, and No sets Ignore. ValidateDialog
        ' rechecks every row on OK, so an ignored error still blocks saving.
        If GlobalFunctions.MsgBox(message, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me) = DialogResult.Yes Then
            e.ExceptionMode = ExceptionMode.NoAction
        Else
            e.ExceptionMode = ExceptionMode.Ignore
        End If
    End Sub

    Private Function ValidateShiftTimeRow(ByVal row As ShiftTimeRow) As String
        ' The weekday range is checked only when the row could be cast. The list-wide checks below
        ' run in either case.
        If row IsNot Nothing Then
            If row.StartWeekday < 1 OrElse row.StartWeekday > 7 Then
                Return Translate._T("Der Wochentag für den Beginn der Abeitszeit ist ungültig.")
            End If
            If row.EndWeekday < 1 OrElse row.EndWeekday > 7 Then
                Return Translate._T("Der Wochentag für das Ende der Arbeitszeit ist ungültig.")
            End If
        End If

        ' These checks cover the whole list, so an error in any row is reported while validating
        ' whichever row is current. The function returns Nothing when all checks pass.
        Try
            ValidateShiftTimes()
            Return Nothing
        Catch ex As ValidationException
            Return ex.Message
        End Try
    End Function

    Private Sub ValidateShiftTimes()
        ' ToList takes one snapshot of the DTOs, so both checks see the same times.
        Dim shiftTimes As IEnumerable(Of ShiftTime) = mShiftTimeRows.Cast(Of ShiftTimeRow)().Select(Function(qItem As ShiftTimeRow) qItem.Dto).ToList()

        ValidateTimeMisorder(shiftTimes)
        ValidateNoInternalOverlap(shiftTimes)

        Dim clone As Shift = DirectCast(mShift.Clone(), Shift)
        clone.ShiftTimes = shiftTimes
    End Sub

    Private Sub ValidateTimeMisorder(ByVal times As IEnumerable(Of ShiftTime))
        ' Whether times are misordered is decided by the DTOToolBox helper. Its failure is
        ' reported as an end time lying before a start time.
        If DTOToolBox.Shift.ShiftTimespansAreMisordered(times) Then
            Throw New ValidationException(Translate._T("Die Endzeit darf nicht vor der Startzeit liegen."))
        End If
    End Sub

    Private Function InternalGetAssociatedShiftsBySlaveIds(ids As Integer(), currentOnly As Boolean) As Shift()
        Return gService.GetAssociatedShiftsBySlaveIds(ids, currentOnly).ToArray()
    End Function

    Private Sub ValidateNoInternalOverlap(times As IEnumerable(Of ShiftTime))
        ' Overlap is tested only among this shift's own times.
        If DTOToolBox.Shift.ShiftTimesHaveTimespanOverlap(times) Then
            Throw New ValidationException(Translate._T("Die Arbeitszeit überschneidet sich mit anderen Arbeitszeiten der Schicht."))
        End If
    End Sub

    Private Sub DeleteSelectedRows()
        ' With nothing selected, no confirmation is shown.
        If ViewShiftTimes.SelectedRowsCount = 0 Then
            Return
        End If
        ' The default button is No, so pressing Enter does not delete.
        If GlobalFunctions.MsgBox(Translate._T("Möchten Sie die ausgewählten Arbeitszeiten wirklich löschen?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, MainModule.gsAppTitle) <> MsgBoxResult.Yes Then
            Return
        End If

        ViewShiftTimes.DeleteSelectedRows()
        ' The button state is refreshed once the rows are gone.
        SetDialogState()
    End Sub
#End Region

#Region "Methods - Dialog State"
    Private Sub SetDialogState()
        Select Case mMode
            Case EditMode.AddNew
                Me.Text = Translate._T("Neue Schicht anlegen")
            Case EditMode.Copy
                Me.Text = Translate._T("Schicht kopieren")
            Case EditMode.Edit
                Me.Text = Translate._T("Schicht bearbeiten")
            Case Else
                ' Any mode value outside the three known ones throws.
                Throw New InvalidEnumException()
        End Select

        SetButtonStyle()
        Me.UserNotificationLabelControl.Visible = GetShowUserNotification()
    End Sub

    Private Function GetShowUserNotification() As Boolean
        If mShowUserNotification.HasValue Then
            Return mShowUserNotification.Value
        Else
            ' The notice is shown only in Edit mode, and only when some slave shift has no ValidTo
            ' and a ShiftId equal to this shift's id. The result is cached.
            mShowUserNotification = mMode = EditMode.Edit AndAlso mShift.SlaveShifts.Where(Function(qItem As SlaveShift) If(qItem.ValidTo IsNot Nothing, False, qItem.ShiftId = mShift.Id)).Any()
            Return mShowUserNotification
        End If
    End Function

    Private Sub SetButtonStyle()
        ' The delete button is enabled exactly when at least one row is selected.
        If ViewShiftTimes.SelectedRowsCount = 0 Then
            DeleteShiftTimeButton.Enabled = False
        ElseIf ViewShiftTimes.SelectedRowsCount = 1 Then
            DeleteShiftTimeButton.Enabled = True
        Else
            DeleteShiftTimeButton.Enabled = True
        End If
    End Sub
#End Region

#Region "Methods - Validation"
    Private Function ValidateDialog() As Boolean
        ' Whitespace-only names are rejected here. The accepted name is trimmed in
        ' AcceptDialogButton_Click.
        If String.IsNullOrWhiteSpace(ShiftNameText.EditValue) Then
            GlobalFunctions.MsgBox(Translate._T("Der Name der Schicht darf weder leer sein noch nur aus Leerzeichen bestehen."),
                                   MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me)
            ShiftNameText.Focus()
            Return False
        End If

        ' The checks run in order: name, then at least one row, then each row. The first failure
        ' shows its message, focuses the related control and returns False.
        If mShiftTimeRows.Count = 0 Then
            GlobalFunctions.MsgBox(Translate._T("Geben Sie mindestens eine Arbeitszeit für die Schicht an."),
                                   MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me)
            ViewShiftTimes.Focus()
            Return False
        End If

        ' ValidateShiftTimeRow checks across rows on every call, so a cross-row error is already
        ' found at the first row.
        For Each row As ShiftTimeRow In mShiftTimeRows
            Dim errorMessage As String = ValidateShiftTimeRow(row)
            If errorMessage IsNot Nothing Then
                GlobalFunctions.MsgBox(errorMessage, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me)
                ViewShiftTimes.Focus()
                Return False
            End If
        Next

        Return True
    End Function
#End Region

#Region "Eventhandlers - Grid"
    Private Function GetSelectedTimeRow() As ShiftTimeRow
        Dim currentTimeRow As ShiftTimeRow = ViewShiftTimes.GetFocusedRow()
        Return currentTimeRow
    End Function
    Private Sub ShiftTimesGridControl_ProcessGridKey(sender As Object, e As KeyEventArgs) Handles ShiftTimesGridControl.ProcessGridKey
        ' The Delete key takes the same confirmed path as the button. Handled stops the grid from
        ' processing the key itself.
        If e.KeyData = Keys.Delete Then
            DeleteSelectedRows()
            e.Handled = True
        End If
    End Sub

    Private Sub ViewShiftTimes_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles ViewShiftTimes.SelectionChanged
        SetButtonStyle()
    End Sub

    Private Sub DeleteShiftTimeButton_Click(sender As Object, e As EventArgs) Handles DeleteShiftTimeButton.Click
        DeleteSelectedRows()
    End Sub

    Private Sub ViewShiftTimes_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles ViewShiftTimes.FocusedRowChanged
        ' When focus enters the new-item row, the previously focused row is unselected, so it is
        ' no longer part of the selection that delete acts on.
        If Me.ViewShiftTimes.IsNewItemRow(e.FocusedRowHandle) Then
            Me.ViewShiftTimes.UnselectRow(e.PrevFocusedRowHandle)
        End If
    End Sub
#End Region

#Region "Nested Types"
    ''' <summary>
    ''' Grid row object whose weekday properties read and write the wrapped ShiftTime DTO directly.
    ''' </summary>
    Public Class ShiftTimeRow

#Region "Properties"

        Public ReadOnly Property Dto As ShiftTime

#End Region

#Region "Constructor"
        ''' <summary>
        ''' The parameterless constructor lets the grid create rows with a fresh DTO.
        ''' </summary>
        Public Sub New()
            Me.Dto = New ShiftTime()
        End Sub

        Public Sub New(dto As ShiftTime)
            If dto Is Nothing Then Throw New ArgumentNullException("dto")
            Me.Dto = dto
        End Sub
#End Region

        Public Property EndWeekday As Integer
            Get
                Return Dto.EndDayOfWeek
            End Get
            Set(value As Integer)
                Dto.EndDayOfWeek = value
            End Set
        End Property
        Public Property StartWeekday As Integer
            Get
                Return Dto.StartDayOfWeek
            End Get
            Set(value As Integer)
                Dto.StartDayOfWeek = value
                ' The end weekday follows the start only when it is outside 1 to 7. For example, a
                ' new row with end 0 given start 3 gets end 3 as well, while an existing end of 5
                ' is kept.
                If Dto.EndDayOfWeek <= 0 OrElse Dto.EndDayOfWeek > 7 Then
                    Dto.EndDayOfWeek = value
                End If
            End Set
        End Property
    End Class
#End Region
End Class
