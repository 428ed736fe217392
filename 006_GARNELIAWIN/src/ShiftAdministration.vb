' Lists shifts from the service in display order and shows the selected shift's times in a grid
' beside the list. Add, copy and edit open EditShiftForm as a modal dialog. When the dialog
' returns True, the list is reloaded and the shift is reselected by id. Delete and move call the
' service and then ReloadShifts. ReloadShifts rebuilds the list's data source, restores the scroll
' position and selection, and calls SetControlState. SetControlState also runs on every selection
' change, keeping the buttons and the times grid in step with the selected row.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Enums

Public Class ShiftAdministration
	Inherits System.Windows.Forms.UserControl

	Public Sub New()
		Me.InitializeComponent()
		' InitializeComponent must run first so GridWeekdayEditor exists before its data source is
		' filled.
		GridWeekdayEditorHelper.SetDatasource(Me.GridWeekdayEditor)
	End Sub

	Private Sub grdShift_DoubleClick(sender As Object, e As EventArgs) Handles ShiftTimesGridControl.DoubleClick
		Me.EditFocusedViewShift()
	End Sub

	Private Sub ShiftListBoxControl_DoubleClick(sender As Object, e As EventArgs) Handles ShiftListBoxControl.DoubleClick
		Me.EditFocusedViewShift()
	End Sub

	Private Sub ShiftListBoxControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ShiftListBoxControl.SelectedIndexChanged
		Me.SetControlState()
	End Sub

	Private Sub btnAddShift_Click(sender As Object, e As EventArgs) Handles AddShiftButton.Click
		' After a successful dialog, the shift is reselected only if shift is not Nothing;
		' otherwise the list reloads without changing the selection.
		Dim shift As Shift = Nothing
		Using editForm As New EditShiftForm()
			If editForm.ShowDialog(EditShiftForm.EditMode.AddNew, shift, Me) Then
				Me.ReloadShifts(0)
				If shift IsNot Nothing Then
					Me.SelectShiftById(shift.Id.Value)
				End If
			End If
		End Using
	End Sub

	Private Sub CopyShiftButton_Click(sender As Object, e As EventArgs) Handles CopyShiftButton.Click
		Dim listRow = DirectCast(Me.ShiftListBoxControl.SelectedItem, ShiftListRow)
		If listRow Is Nothing Then Return
		Dim shift As Shift = MainModule.gService.GetShiftById(listRow.ShiftId)
		' The dialog works on a clone rather than the instance returned by GetShiftById. The
		' copy's display order and slave shifts are cleared, so it takes neither the original's
		' position nor its slave shifts.
		shift = DirectCast(shift.Clone(), Shift)
		shift.DisplayOrder = Nothing
		shift.SlaveShifts = New List(Of SlaveShift)
		Using editForm As New EditShiftForm()
			If editForm.ShowDialog(EditShiftForm.EditMode.Copy, shift, Me) Then
				Me.ReloadShifts(0)
				If shift IsNot Nothing Then
					Me.SelectShiftById(shift.Id.Value)
				End If
			End If
		End Using
	End Sub

	Private Sub btnEditShift_Click(sender As Object, e As EventArgs) Handles EditShiftButton.Click
		Me.EditFocusedViewShift()
	End Sub

	Private Sub btnDeleteShift_Click(sender As Object, e As EventArgs) Handles DeleteShiftButton.Click
		Dim listRow = DirectCast(Me.ShiftListBoxControl.SelectedItem, ShiftListRow)
		If listRow Is Nothing Then Return
		' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
		If GlobalFunctions.MsgBox(Translate._T("Möchten Sie die Schicht '%1' wirklich löschen?", listRow.Name), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, MainModule.gsAppTitle) <> MsgBoxResult.Yes Then
			Return
		End If
		Try
			MainModule.gService.DeleteShift(listRow.ShiftId)
		Catch ex As OrderTemplateOverlapException
			' An overlap of order templates gets its own fixed message. Any other
			' UserMessageException shows its own text.
			GlobalFunctions.MsgBox(Translate._T("Das Löschen der Schicht führt zu einer Überlappung von Serienaufträgen." & vbCrLf & "Die Schicht kann deswegen nicht gelöscht werden."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me.ParentForm)
		Catch ex As UserMessageException
			GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
		End Try
		' Runs whether or not the delete succeeded. Offset 0 keeps the old index, which is clamped
		' if the last row was removed.
		Me.ReloadShifts(0)
	End Sub

	Private Sub btnMoveUpShift_Click(sender As Object, e As EventArgs) Handles MoveUpShiftButton.Click
		Me.MoveViewShift(True)
	End Sub

	Private Sub btnMoveDownShift_Click(sender As Object, e As EventArgs) Handles MoveDownShiftButton.Click
		Me.MoveViewShift(False)
	End Sub

	Private Sub MoveViewShift(up As Boolean)
		Dim delta As Integer = 0
		Dim listRow = DirectCast(Me.ShiftListBoxControl.SelectedItem, ShiftListRow)
		If listRow Is Nothing Then Return
		' A row without a display order cannot be moved.
		If listRow.DisplayOrder Is Nothing Then Return
		delta = CInt(IIf(up, -1, 1))
		Try
			' The target is the current display order plus delta; for example, order 3 moving up
			' requests order 2.
			MainModule.gService.MoveShiftDisplayOrder(listRow.ShiftId, (listRow.DisplayOrder + delta).Value)
			' Passing delta moves the selection with the row; for example, index 2 moving up ends
			' at index 1. This line is skipped when the service throws.
			Me.ReloadShifts(delta)
		Catch ex As UserMessageException
			GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
		End Try
	End Sub

	Private Sub EditFocusedViewShift()
		Dim listRow = DirectCast(Me.ShiftListBoxControl.SelectedItem, ShiftListRow)
		If listRow Is Nothing Then Return
		Dim shift As Shift = MainModule.gService.GetShiftById(listRow.ShiftId)
		Using editForm As New EditShiftForm()
			If editForm.ShowDialog(EditShiftForm.EditMode.Edit, shift, Me) Then
				Me.ReloadShifts(0)
				If shift IsNot Nothing Then
					Me.SelectShiftById(shift.Id.Value)
				End If
			End If
		End Using
	End Sub

	Public Sub ReloadShifts(relativeFocusOffset As Integer)
		' Scroll position and selection are captured before the data source is replaced, so they
		' can be restored afterwards.
		Dim currentTopIndex As Integer = Me.ShiftListBoxControl.TopIndex
		Dim oldSelIndex As Integer = Me.ShiftListBoxControl.SelectedIndex
		Dim newSelectIndex As Integer
		Dim rows = New List(Of ShiftListRow)()
		For Each info As ShiftAdministrationShiftInfo In MainModule.gService.GetShiftAdministrationInfo().OrderBy(Function(x) x.DisplayOrder)
			rows.Add(New ShiftListRow(info))
		Next
		Me.ShiftListBoxControl.DataSource = rows
		Me.ShiftListBoxControl.TopIndex = currentTopIndex
		' The offset moves the selection after a move. The result is clamped to the last row,
		' then a result below 0 to the first row.
		newSelectIndex = Math.Min(oldSelIndex + relativeFocusOffset, rows.Count - 1)
		If newSelectIndex < 0 Then newSelectIndex = 0
		' With an empty list, Min gives -1, the line above raises it to 0, and this line lowers it
		' back to -1. Nothing is then selected, and SetControlState disables all buttons.
		If newSelectIndex > rows.Count - 1 Then newSelectIndex = rows.Count - 1
		Me.ShiftListBoxControl.SelectedIndex = newSelectIndex
		Me.ShiftListBoxControl.MakeItemVisible(Me.ShiftListBoxControl.SelectedIndex)
		Me.SetControlState()
	End Sub

	Public Sub SetControlState()
		Dim timeRows = New List(Of EditShiftForm.ShiftTimeRow)()
		Dim listRow = DirectCast(Me.ShiftListBoxControl.SelectedItem, ShiftListRow)
		If listRow Is Nothing Then
			Me.EditShiftButton.Enabled = False
			Me.DeleteShiftButton.Enabled = False
			Me.CopyShiftButton.Enabled = False
			Me.MoveUpShiftButton.Enabled = False
			Me.MoveDownShiftButton.Enabled = False
			Me.ShiftTimesGridControl.DataSource = Nothing
		Else
			Me.EditShiftButton.Enabled = True
			Me.DeleteShiftButton.Enabled = True
			Me.CopyShiftButton.Enabled = True
			' The times are shown sorted by start weekday and then by time of day, whatever order
			' the service returned them in.
			For Each t As ShiftTime In listRow.ShiftTimes.OrderBy(Function(s) s.StartDayOfWeek).ThenBy(Function(s) s.StartTime.TimeOfDay)
				timeRows.Add(New EditShiftForm.ShiftTimeRow(t))
			Next
			Me.ShiftTimesGridControl.DataSource = timeRows
			Dim rows = DirectCast(Me.ShiftListBoxControl.DataSource, List(Of ShiftListRow))
			' IndexOf looks for the selected row in the bound list. Up is disabled on the first
			' row and down on the last.
			Me.MoveUpShiftButton.Enabled = (rows.IndexOf(listRow) > 0)
			Me.MoveDownShiftButton.Enabled = (rows.IndexOf(listRow) < (rows.Count - 1))
		End If
	End Sub

	Private Sub SelectShiftById(shiftId As Integer)
		Dim rows = DirectCast(Me.ShiftListBoxControl.DataSource, List(Of ShiftListRow))
		' If no row has the id, Nothing is assigned as the selected item.
		Me.ShiftListBoxControl.SelectedItem = rows.Where(Function(x) x.ShiftId = shiftId).FirstOrDefault()
	End Sub

	''' <summary>
	''' Read-only snapshot of one shift's administration info, used as a list box item. Only
	''' ShiftTimes can be replaced after construction.
	''' </summary>
	Private Class ShiftListRow
		Public Sub New(info As ShiftAdministrationShiftInfo)
			Me.ShiftTimes = New List(Of ShiftTime)()
			Me._Name = info.ShiftName
			Me._ShiftId = info.ShiftId
			Me._DisplayOrder = info.DisplayOrder
			' Holds the same list instance as info, not a copy of it.
			Me.ShiftTimes = info.ShiftTimes
		End Sub

		Private _Name As String
		''' <summary>
		''' Anzuzeigender Name.
		''' </summary>
		Public ReadOnly Property Name() As String
			Get
				Return Me._Name
			End Get
		End Property

		Private _ShiftId As Integer
		''' <summary>
		''' Id der Schicht.
		''' </summary>
		Public ReadOnly Property ShiftId() As Integer
			Get
				Return Me._ShiftId
			End Get
		End Property

		Private _DisplayOrder As Integer?
		''' <summary>
		''' Anzeigereihenfolge.
		''' </summary>
		Public ReadOnly Property DisplayOrder() As Integer?
			Get
				Return Me._DisplayOrder
			End Get
		End Property

		Private _ShiftTimes As IList(Of ShiftTime)
		''' <summary>
		''' Liste von <see cref="ShiftTime">ShiftTimes</see>.
		''' </summary>
		Public Property ShiftTimes() As IList(Of ShiftTime)
			Get
				Return Me._ShiftTimes
			End Get
			Set(value As IList(Of ShiftTime))
				Me._ShiftTimes = value
			End Set
		End Property
	End Class
End Class
