Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.DB.DTO

''' <summary>
''' The productivity of one slave in the productivity view: a caption bar (drag gripper, zoom and edit
''' buttons) above one bar per lamp state with its share of the time. Zoomed it is 430x250, else 269x125.
''' </summary>
Public Class ProductivePanel
    Inherits UserControl

    Private Const CAPTION_HEIGHT As Integer = 20

    Private mInfo As ProductivityPanelInfo
    Private mMask As StateDisplayMask
    Private mZoomed As Boolean
    Private mDisplayStyle As ProductiveDisplayStyle
    Private ReadOnly lblNoData As New Label With {.Text = Translate._T("Keine Daten"), .TextAlign = ContentAlignment.MiddleCenter, .Dock = DockStyle.Fill}

    Public Event GripperMouseDown(sender As Object, e As MouseEventArgs)
    Public Event GripperMouseMove(sender As Object, e As MouseEventArgs)
    Public Event GripperMouseUp(sender As Object, e As MouseEventArgs)
    Public Event ShowContextMenu(sender As Object, e As EventArgs)
    Public Event EditClick(sender As Object, e As EventArgs)
    Public Event ZoomChanged(sender As Object, e As EventArgs)
    Public Event DisplayStyleChanged(sender As Object, e As EventArgs)

    Public Property SlaveId As Integer
    Public Property SlaveName As String
    Public Property SlaveDeviceType As DeviceTypeEnum
    Public Property MacId As String
    Public Property IsCounter As Boolean
    Public Property PositionCalculated As Boolean
    Public Property AllowDragMoving As Boolean = True
    Public Property IgnoreNotEvaluated As Boolean
    Public Property ShowPercentage As Boolean
    Public Property ShowProductivity As Boolean
    Public Property ChartType As ProductivenessFormChartType

    Public Sub New()
        DoubleBuffered = True
        BackColor = Color.White
        BorderStyle = BorderStyle.FixedSingle
        Padding = New Padding(0, CAPTION_HEIGHT, 0, 0)
        Controls.Add(lblNoData)
        AddHandler lblNoData.DoubleClick, Sub() OnDoubleClick(EventArgs.Empty)
        Size = New Size(269, 125)
    End Sub

    Public Property Zoomed As Boolean
        Get
            Return mZoomed
        End Get
        Set(value As Boolean)
            If mZoomed = value Then Return
            mZoomed = value
            Size = If(value, New Size(430, 250), New Size(269, 125))
            RaiseEvent ZoomChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Property DisplayStyle As ProductiveDisplayStyle
        Get
            Return mDisplayStyle
        End Get
        Set(value As ProductiveDisplayStyle)
            If mDisplayStyle = value Then Return
            mDisplayStyle = value
            RaiseEvent DisplayStyleChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Sub ClearData(forRefresh As Boolean)
        mInfo = Nothing
        lblNoData.Text = If(forRefresh, Translate._T("Bitte aktualisieren"), Translate._T("Keine Daten"))
        lblNoData.Visible = True
        Invalidate()
    End Sub

    Public Sub AssignInfo(info As ProductivityPanelInfo, mask As StateDisplayMask)
        mInfo = info
        mMask = mask
        lblNoData.Visible = False
        Invalidate()
    End Sub

    ''' <summary>The states to show, as the mask allows: each tier solid and blinking, then off and error.</summary>
    Private Iterator Function GetRows() As IEnumerable(Of Tuple(Of String, Color, Double, Double))
        Dim tiers = {mInfo.State1Solid, mInfo.State2Solid, mInfo.State3Solid, mInfo.State4Solid, mInfo.State1Blink, mInfo.State2Blink, mInfo.State3Blink, mInfo.State4Blink}
        For i = 0 To 7
            If tiers(i) IsNot Nothing AndAlso (mMask And CType(4 << i, StateDisplayMask)) <> 0 Then
                Yield Tuple.Create(tiers(i).Name, tiers(i).Color, tiers(i).ActiveTime, tiers(i).ActiveTimePercentage)
            End If
        Next
        If (mMask And StateDisplayMask.Off) <> 0 Then Yield Tuple.Create(mInfo.StateOffName, mInfo.ColorOff, mInfo.OffTime, mInfo.OffPercentage)
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, 0, 0, Width, CAPTION_HEIGHT)
        TextRenderer.DrawText(e.Graphics, SlaveName, Font, New Rectangle(4, 0, Width - 50, CAPTION_HEIGHT), SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        TextRenderer.DrawText(e.Graphics, If(mZoomed, "–", "+") & "  …", Font, New Rectangle(Width - 44, 0, 40, CAPTION_HEIGHT), SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter)
        If mInfo Is Nothing Then Return
        Dim y = CAPTION_HEIGHT + 4
        Dim barWidth = Width - 150
        For Each row In GetRows()
            Using br As New SolidBrush(row.Item2)
                e.Graphics.FillRectangle(br, 4, y, CInt(barWidth * Math.Min(1, row.Item4 / 100)), 12)
            End Using
            Dim value = If(ShowPercentage, row.Item4.ToString("0.0") & " %", TimeSpan.FromSeconds(row.Item3).ToString("hh\:mm\:ss"))
            TextRenderer.DrawText(e.Graphics, row.Item1 & " " & value, Font, New Point(barWidth + 8, y - 1), ForeColor)
            y += 16
        Next
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Y < CAPTION_HEIGHT AndAlso e.Button = MouseButtons.Left AndAlso AllowDragMoving AndAlso e.X < Width - 44 Then RaiseEvent GripperMouseDown(Me, e)
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If e.Button = MouseButtons.Left AndAlso AllowDragMoving Then RaiseEvent GripperMouseMove(Me, e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button = MouseButtons.Right Then
            RaiseEvent ShowContextMenu(Me, EventArgs.Empty)
        ElseIf e.Y < CAPTION_HEIGHT AndAlso e.X >= Width - 44 Then
            If e.X < Width - 24 Then Zoomed = Not Zoomed Else RaiseEvent EditClick(Me, EventArgs.Empty)
        ElseIf AllowDragMoving Then
            RaiseEvent GripperMouseUp(Me, e)
        End If
    End Sub
End Class
