''' <summary>
''' Shows a list of shift assignments in a DevExpress grid by turning each DTO into a display row
''' whose end column holds a translated "aktuell" text when no end date exists. SetDataSource
''' rebuilds these rows, binds them, and then reapplies the filter. The filter hides historic rows
''' unless the history checkbox is checked, and it is applied again whenever that checkbox changes.
''' When the view shows no rows, a centered gray message is drawn in the empty grid area.
''' </summary>
Public Class SlaveConfigShiftPanel

    Private Class ShiftAssignmentRow

        Public Sub New(ByVal shiftInfo As DTO.SlaveConfigShiftInfo)
            Me._ShiftName = shiftInfo.ShiftName
            Me._AssignedFrom = shiftInfo.ValidFrom.ToShortDateString()
            ' A row is historic exactly when it has an end date. For example, a ValidTo of Nothing
            ' gives AssignedTo "aktuell" and IsHistoric False.
            If shiftInfo.ValidTo.HasValue Then
                Me._AssignedTo = shiftInfo.ValidTo.Value.ToShortDateString()
                Me._IsHistoric = True
            Else
                Me._AssignedTo = Translate._T("aktuell")
                Me._IsHistoric = False
            End If
        End Sub

        ReadOnly Property ShiftName As String
        ReadOnly Property AssignedFrom As String
        ReadOnly Property AssignedTo As String
        ReadOnly Property IsHistoric As Boolean

    End Class

    Public Sub New()
        InitializeComponent()
        SetGridViewFilter()
    End Sub

    Public Sub SetDataSource(ByVal assignedShifts As IList(Of DTO.SlaveConfigShiftInfo))
        Dim assignments As New List(Of ShiftAssignmentRow)
        For Each item In assignedShifts
            assignments.Add(New ShiftAssignmentRow(item))
        Next
        Me.ShiftAssignmentGrid.DataSource = assignments
        ' With an empty list the checkbox stays disabled, since there are no rows it could reveal.
        Me.ShowHistoricAssigmentsCheckBox.Enabled = assignments.Any
        SetGridViewFilter()
    End Sub

    Private Sub SetGridViewFilter()
        If Me.ShowHistoricAssigmentsCheckBox.Checked Then
            '// show all data
            Me.ShiftAssignmentGridView.ResetAutoFilterConditions()
        Else
            '// show only the actual assignments
            Me.ShiftAssignmentGridView.SetAutoFilterValue(Me.IsHistoricRecordColumn, False, DevExpress.XtraGrid.Columns.AutoFilterCondition.Equals)
        End If
    End Sub

    Private Sub ShowHistoricAssigmentsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ShowHistoricAssigmentsCheckBox.CheckedChanged
        SetGridViewFilter()
    End Sub

    Private Sub ShiftAssignmentGridView_CustomDrawEmptyForeground(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomDrawEventArgs) Handles ShiftAssignmentGridView.CustomDrawEmptyForeground
        Dim view = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        If view Is Nothing Then Return
        ' RowCount counts rows after filtering, so the message also appears when every row is
        ' historic and hidden.
        If view.RowCount <> 0 Then Return
        Dim message = Translate._T("Für den %slave% sind keine aktiven Schicht-Zuordnungen vorhanden.")
        Dim stringFormat As System.Drawing.StringFormat
        stringFormat = New System.Drawing.StringFormat
        stringFormat.Alignment = System.Drawing.StringAlignment.Center
        stringFormat.LineAlignment = System.Drawing.StringAlignment.Center
        e.Graphics.DrawString(message, e.Appearance.Font, SystemBrushes.ControlDark, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height), stringFormat)
        stringFormat.Dispose()
    End Sub

End Class
