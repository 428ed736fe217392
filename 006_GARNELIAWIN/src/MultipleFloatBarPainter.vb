''' <summary>
''' Draws the runtime chart of several slaves: a title, then one row per slave with its state spans along
''' the time axis from the data source's start to its end (nothing after FutureLimit).
''' </summary>
Public Class MultipleFloatBarPainter

    ''' <summary>
    ''' The left column for slave names; the time axis runs from x = 150 to 10 px before the right
    ''' edge.
    ''' </summary>
    Private Const NAME_WIDTH As Integer = 150
    ''' <summary>
    ''' The title, each slave row and the axis-label row are all this tall; bars fill the inner 26
    ''' px, leaving 3 px above and below.
    ''' </summary>
    Private Const ROW_HEIGHT As Integer = 32

    Private mShowStatusAction As Action(Of Modules.SlaveRuntime.SlaveRuntimeDisplayStatusOptions)
    ''' <summary>
    ''' Index of the first slave drawn; HitTest uses the same offset to map a row back to a slave.
    ''' </summary>
    Private mVScrollPosition As Integer
    ''' <summary>
    ''' Kept so HitTest maps x to time with the width of the last paint; before the first paint the
    ''' width is zero.
    ''' </summary>
    Private mLastSize As Size

    Public Event ConfigureVScroll(sender As Object, e As MultipleFloatBarScrollInfo)
    Public Event Invalidate()

    Public Property Font As Font
    Public Property Title As String
    Public Property DataSource As DB.DTO.SlaveRuntimeResult
    Public Property FutureLimit As Date = Date.MaxValue
    Public Property DisplayOptions As Modules.SlaveRuntime.FloatBarDisplayOptions
    Public Property NeedRecalcFlag As Boolean
    Public Property ScaleMode As MultipleFloatBarScalingModeEnum
    Public Property VisibleSlavesCount As Integer = 1

    Public Sub SetShowStatusAction(action As Action(Of Modules.SlaveRuntime.SlaveRuntimeDisplayStatusOptions))
        mShowStatusAction = action
    End Sub

    Public Sub SetVScrollPosition(value As Integer)
        mVScrollPosition = value
        RaiseEvent Invalidate()
    End Sub

    Private Function GetTop(drawTitle As Boolean) As Integer
        ' With a title, rows start at 32 + 8 = 40; without one, at 4. HitTest always uses the
        ' layout with the title.
        Return If(drawTitle, ROW_HEIGHT + 8, 4)
    End Function

    Private Function GetX(t As Date, width As Integer) As Integer
        ' At least one tick, so a range whose start equals its end does not divide by zero.
        Dim span = Math.Max(1, (DataSource.EndDate - DataSource.StartDate).Ticks)
        ' The fraction is clamped to 0..1, so times outside the range pin to the axis ends. For
        ' example, width 760 gives a 600 px axis, and a time halfway through maps to 150 + 300 =
        ' 450.
        Return NAME_WIDTH + CInt((width - NAME_WIDTH - 10) * Math.Max(0, Math.Min(1, (t - DataSource.StartDate).Ticks / span)))
    End Function

    Public Sub DrawToGraphics(g As Graphics, options As MultipleFloatBarDrawOptions)
        mLastSize = options.GraphicsSize
        ' A fresh bitmap for an image is black; on screen the control paints its own ground.
        If ScaleMode = MultipleFloatBarScalingModeEnum.Image Then g.Clear(Color.White)
        If options.DrawBorder Then g.DrawRectangle(Pens.Gray, 0, 0, options.GraphicsSize.Width - 1, options.GraphicsSize.Height - 1)
        ' Returning here leaves NeedRecalcFlag as it was; only a full draw clears it.
        If DataSource Is Nothing Then Return
        Dim top = GetTop(options.DrawTitle)
        If options.DrawTitle Then TextRenderer.DrawText(g, Title, Font, New Point(4, 4), Color.Black)
        ' Rows that fit after the top while one row is kept for the axis labels, and at least one.
        ' For example, height 400 with a title gives (400 - 40 - 32) \ 32 = 10.
        VisibleSlavesCount = Math.Max(1, (options.GraphicsSize.Height - top - ROW_HEIGHT) \ ROW_HEIGHT)
        If ScaleMode <> MultipleFloatBarScalingModeEnum.Image Then
            ' The scrollbar shows only when there are more slaves than rows, and its value is
            ' clamped to the last slave's index. Image output has no scrollbar, so the event is
            ' skipped.
            RaiseEvent ConfigureVScroll(Me, New MultipleFloatBarScrollInfo With {.Visible = DataSource.Slaves.Count > VisibleSlavesCount, .Maximum = DataSource.Slaves.Count - 1, .LargeChange = VisibleSlavesCount, .Value = Math.Min(mVScrollPosition, Math.Max(0, DataSource.Slaves.Count - 1))})
        End If
        Dim w = options.GraphicsSize.Width
        For i = mVScrollPosition To Math.Min(DataSource.Slaves.Count - 1, mVScrollPosition + VisibleSlavesCount - 1)
            Dim slave = DataSource.Slaves(i)
            Dim y = top + (i - mVScrollPosition) * ROW_HEIGHT
            TextRenderer.DrawText(g, slave.SlaveName, Font, New Rectangle(2, y, NAME_WIDTH - 4, ROW_HEIGHT), Color.Black, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            For Each runtimeData In slave.SlaveRuntimeDataSource
                If runtimeData.StateInfo Is Nothing Then Continue For
                Dim x1 = GetX(runtimeData.StartTime, w)
                ' At least one pixel wide, so a very short span still shows; ends after
                ' FutureLimit are cut back to it.
                Dim x2 = Math.Max(x1 + 1, GetX(If(runtimeData.EndTime > FutureLimit, FutureLimit, runtimeData.EndTime), w))
                ' One lane per tier; off and error fill the row.
                Dim n = runtimeData.StateInfo.Length
                For lane = 0 To n - 1
                    Dim info = runtimeData.StateInfo(lane).DrawInfo
                    If info Is Nothing Then Continue For
                    Using br As Brush = If(info.Hatched, New Drawing2D.HatchBrush(UtilOld.GetHatchStyleFromColor(info.Color), info.Color, Color.White), New SolidBrush(info.Color))
                        ' The 26 px are split by integer division, so the lanes meet without gaps.
                        ' For n = 4 the boundaries are 0, 6, 13, 19 and 26, giving heights of 6,
                        ' 7, 6 and 7.
                        g.FillRectangle(br, x1, y + 3 + (ROW_HEIGHT - 6) * lane \ n, x2 - x1, (ROW_HEIGHT - 6) * (lane + 1) \ n - (ROW_HEIGHT - 6) * lane \ n)
                    End Using
                Next
            Next
            g.DrawRectangle(Pens.LightGray, NAME_WIDTH, y + 3, w - NAME_WIDTH - 10, ROW_HEIGHT - 6)
        Next
        ' The labels sit below the last row slot even when fewer slaves fill the rows.
        Dim yAxis = top + VisibleSlavesCount * ROW_HEIGHT
        TextRenderer.DrawText(g, DataSource.StartDate.ToString("g"), Font, New Point(NAME_WIDTH, yAxis), Color.Black)
        Dim sEnd = DataSource.EndDate.ToString("g")
        TextRenderer.DrawText(g, sEnd, Font, New Point(w - 10 - TextRenderer.MeasureText(sEnd, Font).Width, yAxis), Color.Black)
        NeedRecalcFlag = False
    End Sub

    Private Shared Function GetToolTipText(item As DB.DTO.SlaveRuntimeStateItem) As String
        ' Uses the item's tooltip times, not the span's drawn times; HitTest also compares this
        ' text to tell spans apart.
        Return item.DrawInfo.Name & vbCrLf & item.StartTooltip.ToString("g") & " - " & item.EndTooltip.ToString("g")
    End Function

    Public Function HitTest(x As Integer, y As Integer) As MultipleFloatBarHitTestResult
        Dim result As New MultipleFloatBarHitTestResult(x, y, MultipleFloatBarHitTestAreaEnum.None)
        If DataSource Is Nothing OrElse x < NAME_WIDTH Then Return result
        ' For example, y = 100 at scroll position 2 gives 2 + (100 - 40) \ 32 = 3.
        Dim i = mVScrollPosition + (y - GetTop(True)) \ ROW_HEIGHT
        If y < GetTop(True) OrElse i >= DataSource.Slaves.Count Then Return result
        Dim slave = DataSource.Slaves(i)
        For Each runtimeData In slave.SlaveRuntimeDataSource
            If runtimeData.StateInfo Is Nothing Then Continue For
            Dim x1 = GetX(runtimeData.StartTime, mLastSize.Width)
            If x < x1 OrElse x >= Math.Max(x1 + 1, GetX(runtimeData.EndTime, mLastSize.Width)) Then Continue For
            ' The lane is the offset inside the row's bar area scaled to the lane count and
            ' clamped. For example, with 2 lanes and an offset of 20, (20 - 3) * 2 \ 26 = 1.
            Dim lane = Math.Max(0, Math.Min(runtimeData.StateInfo.Length - 1, (y - GetTop(True) - (i - mVScrollPosition) * ROW_HEIGHT - 3) * runtimeData.StateInfo.Length \ (ROW_HEIGHT - 6)))
            Dim item = runtimeData.StateInfo(lane)
            If item.DrawInfo Is Nothing Then Continue For
            ' Spans narrower than a pixel share it: the user has to zoom in to pick one.
            If result.HitArea = MultipleFloatBarHitTestAreaEnum.SlaveState AndAlso result.ToolTipText <> GetToolTipText(item) Then
                ' The first hit's slave, time and tooltip stay in the result; the loop stops at
                ' the first differing item.
                result.MultipleHits = True
                Exit For
            End If
            result.HitArea = MultipleFloatBarHitTestAreaEnum.SlaveState
            result.SlaveId = slave.SlaveId
            result.HitTime = item.StateStartDate
            result.ToolTipTitle = slave.SlaveName
            result.ToolTipText = GetToolTipText(item)
        Next
        Return result
    End Function

End Class
