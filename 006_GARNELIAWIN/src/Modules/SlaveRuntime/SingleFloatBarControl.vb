Imports System.Drawing.Drawing2D
Imports System.Threading
Imports GARNELIA.WIN.DB.DTO

Namespace Modules.SlaveRuntime.SingleFloatBar

    ''' <summary>
    ''' The runtime chart of one slave: its four tiers as coloured spans along the time axis, with rows for shifts,
    ''' orders and comments as the display options say. Dragging over the bar zooms to that range; the context menu
    ''' creates, edits and deletes comments and jumps to an order.
    ''' </summary>
    Public Class SingleFloatBarControl
        Inherits DevExpress.XtraEditors.XtraUserControl

        ''' <summary>
        ''' Height of each extra row (shift names, orders, comments). The drawn rows are 2 pixels
        ''' shorter, which leaves a gap between neighbours.
        ''' </summary>
        Private Const ROW_HEIGHT As Integer = 20
        ''' <summary>
        ''' Nothing until SetViewInfo is called. Draw and every hit test return early while it is
        ''' Nothing.
        ''' </summary>
        Private mViewInfo As ISingleFloatBarViewInfo
        Private mDisplayOptions As New FloatBarDisplayOptions
        ''' <summary>
        ''' The x pixel where a left-button drag in the states area began, or Nothing when no drag
        ''' is in progress. While it has a value, mouse moves track the drag instead of showing
        ''' tooltips, and mouse up selects a range instead of acting as a click.
        ''' </summary>
        Private mDragStart As Integer?
        Private mDragX As Integer
        Private ReadOnly mToolTip As New ToolTip
        ''' <summary>
        ''' The text of the tooltip now shown, so moving over the same item does not show it again.
        ''' </summary>
        Private mToolTipText As String
        ''' <summary>
        ''' Shared by every right click; BuildMenu clears and refills it each time.
        ''' </summary>
        Friend ReadOnly Menu As New ContextMenuStrip

        ''' <summary>
        ''' Holds flags. With exactly RunCounter the layout has no states area. Any mode that
        ''' contains the RunCounter bit forces an order row.
        ''' </summary>
        Public Property DisplayMode As SingleFloatBarDisplayMode
        Public Property ShowStatusHandler As Action(Of SlaveRuntimeDisplayStatusOptions)
        ''' <summary>
        ''' The owner sets these callbacks. Each is called with ?., so an unset callback turns the
        ''' matching action into nothing.
        ''' </summary>
        Public Property CreateNewCommentHandler As Action(Of CreateCommentOptions)
        Public Property EditCommentHandler As Action(Of EditCommentOptions)
        Public Property DeleteCommentHandler As Action(Of DeleteCommentOptions)
        Public Property SelectTimeRangeHandler As Action(Of ITimeRange)
        Public Property CreateCommentForStateHandler As Action(Of CreateCommentForStateOptions)
        Public Property ShowOrderHandler As Action(Of ShowOrderOptions)

        Public Sub New()
            ' Double buffering keeps the frequent Invalidate calls during a drag from flickering.
            DoubleBuffered = True
            BackColor = Color.White
        End Sub

        Public ReadOnly Property IsDataSet As Boolean
            Get
                Return mViewInfo IsNot Nothing
            End Get
        End Property

        Public Sub SetViewInfo(info As ISingleFloatBarViewInfo, cancel As CancellationToken)
            ' The old tooltip is dropped, so text about the previous data is not left showing.
            mViewInfo = info
            mToolTipText = Nothing
            mToolTip.Hide(Me)
            Invalidate()
        End Sub

        Public Sub SetDisplayOptions(options As FloatBarDisplayOptions)
            ' Passing Nothing resets the options to their defaults.
            mDisplayOptions = If(options, New FloatBarDisplayOptions)
            Invalidate()
        End Sub

        Public Function GetImage(size As Size) As Image
            ' Draw lays the chart out for the requested size, not for the control's client area.
            ' The caller owns the returned bitmap. When no data is set, the bitmap is only white.
            Dim bmp As New Bitmap(size.Width, size.Height)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                Draw(g, New Rectangle(Point.Empty, size))
            End Using
            Return bmp
        End Function

#Region "Layout"
        ''' <summary>The rows from top to bottom: shift names, the states (tiers), orders, comments; the axis below.</summary>
        Friend Class BarLayout
            Public ShiftRow, States, OrderRow, MarkerRow As Rectangle
        End Class

        Friend Function GetLayout(area As Rectangle) As BarLayout
            ' Example with a 500×300 area and shift names shown: left 10, width 480, ShiftRow at y
            ' 26, states from y 46. MarkerRow at y 260 (bottom = 300−22−20 = 258). With an order
            ' row, OrderRow is at y 240 and States covers y 46 to 238. Rows not produced stay
            ' Rectangle.Empty, which Draw and the hit tests use to skip them.
            Dim l As New BarLayout
            Dim left = area.Left + 10, width = Math.Max(1, area.Width - 20)
            Dim top = area.Top + 26
            If mDisplayOptions.ShowShiftNames Then
                l.ShiftRow = New Rectangle(left, top, width, ROW_HEIGHT - 2)
                top += ROW_HEIGHT
            End If
            Dim bottom = area.Bottom - 22 - ROW_HEIGHT
            l.MarkerRow = New Rectangle(left, bottom + 2, width, ROW_HEIGHT - 2)
            If DisplayMode = SingleFloatBarDisplayMode.RunCounter Then
                ' The run counter alone: the order row takes the place of the states.
                l.OrderRow = New Rectangle(left, top, width, Math.Max(1, bottom - top))
                Return l
            End If
            ' Combined, or any mode with the RunCounter bit, or the option takes one row just
            ' above the comments for orders.
            If mDisplayOptions.ShowOrderRow OrElse (DisplayMode And SingleFloatBarDisplayMode.RunCounter) <> 0 Then
                bottom -= ROW_HEIGHT
                l.OrderRow = New Rectangle(left, bottom + 2, width, ROW_HEIGHT - 2)
            End If
            l.States = New Rectangle(left, top, width, Math.Max(1, bottom - top))
            Return l
        End Function

        Private Function GetX(t As Date, r As Rectangle) As Integer
            ' Maps a time linearly over StartDate to EndDate and clamps it to the row, so times
            ' outside the range pin to the edges. The span is at least one tick, which avoids a
            ' division by zero. Example: for a 10 h range and a row at left 10, width 480, a time
            ' 2.5 h in gives 10 + 480 × 0.25 = 130.
            Dim span = Math.Max(1, (mViewInfo.EndDate - mViewInfo.StartDate).Ticks)
            Return r.Left + CInt(r.Width * Math.Max(0, Math.Min(1, (t - mViewInfo.StartDate).Ticks / span)))
        End Function

        Private Function GetTime(x As Integer, r As Rectangle) As Date
            ' The inverse of GetX, clamped the same way: x = 130 in that row gives 2.5 h after
            ' StartDate. GetLayout keeps the width at least 1.
            Return mViewInfo.StartDate.AddTicks(CLng((mViewInfo.EndDate - mViewInfo.StartDate).Ticks * Math.Max(0, Math.Min(1, (x - r.Left) / r.Width))))
        End Function

        Private Function Covers(span As FloatBarSpan, p As Point, row As Rectangle) As Boolean
            ' A span counts as at least one pixel wide, so very short comments and orders can
            ' still be hovered and clicked.
            Return row.Contains(p) AndAlso GetX(span.StartDate, row) <= p.X AndAlso p.X <= Math.Max(GetX(span.StartDate, row) + 1, GetX(span.EndDate, row))
        End Function
#End Region

#Region "Hit tests"
        ''' <summary>The state drawn at the point (the tier of its lane), or Nothing.</summary>
        Friend Function GetStateAt(p As Point) As SlaveRuntimeStateItem?
            If mViewInfo Is Nothing Then Return Nothing
            Dim r = GetLayout(ClientRectangle).States
            If Not r.Contains(p) Then Return Nothing
            ' The x position is turned into a time. The first record whose StartTime to EndTime
            ' (end excluded) contains that time is then checked.
            Dim t = GetTime(p.X, r)
            For Each rec In mViewInfo.Data
                If rec.StateInfo Is Nothing OrElse rec.StartTime > t OrElse t >= rec.EndTime Then Continue For
                ' The lane is picked by its share of the height, as in DrawStates: 4 tiers in a
                ' 200 px area at 120 px below the top gives 120 × 4 \ 200 = 2. Min keeps the
                ' bottom edge in the last lane. If that lane has no draw info, the loop goes on to
                ' later records.
                Dim item = rec.StateInfo(Math.Min(rec.StateInfo.Length - 1, (p.Y - r.Top) * rec.StateInfo.Length \ r.Height))
                If item.DrawInfo IsNot Nothing Then Return item
            Next
            Return Nothing
        End Function

        Friend Function GetMarkerAt(p As Point) As FloatBarSpan
            If mViewInfo Is Nothing Then Return Nothing
            ' Where spans overlap, the last one in the list wins; DrawSpans paints it last, so it
            ' lies on top.
            Return mViewInfo.Markers.LastOrDefault(Function(m) Covers(m, p, GetLayout(ClientRectangle).MarkerRow))
        End Function

        Friend Function GetOrderAt(p As Point) As FloatBarSpan
            If mViewInfo Is Nothing Then Return Nothing
            Return mViewInfo.Orders.LastOrDefault(Function(o) Covers(o, p, GetLayout(ClientRectangle).OrderRow))
        End Function
#End Region

#Region "Painting"
        Private Sub Draw(g As Graphics, area As Rectangle)
            If mViewInfo Is Nothing Then Return
            Dim l = GetLayout(area)
            ' All lines, hatches, the drag band and the labels are scaled to this axis. It is the
            ' states area, or the order row in the layout with only the run counter.
            Dim axis = If(l.States.IsEmpty, l.OrderRow, l.States)
            TextRenderer.DrawText(g, mViewInfo.Title, Font, New Point(area.Left + 10, area.Top + 6), ForeColor)
            If Not l.States.IsEmpty Then DrawStates(g, l.States)

            Dim nonWorking As New List(Of FloatBarSpan)
            ' The gaps between shifts are found in one pass in list order, so the shifts must be
            ' sorted by start. last holds the furthest end seen, so overlapping shifts leave no
            ' gap. Example: over 0–24 h with shifts 6–14 and 14–22, the gaps are 0–6 and 22–24.
            Dim last = mViewInfo.StartDate
            For Each s In mViewInfo.Shifts
                If s.StartDate > last Then nonWorking.Add(New FloatBarSpan With {.StartDate = last, .EndDate = s.StartDate})
                If s.EndDate > last Then last = s.EndDate
            Next
            If last < mViewInfo.EndDate Then nonWorking.Add(New FloatBarSpan With {.StartDate = last, .EndDate = mViewInfo.EndDate})
            ' Hatching needs at least one shift; with none, the whole range would count as
            ' non-working.
            If mDisplayOptions.ShowNonWorkingTimeMarks AndAlso mViewInfo.Shifts.Any() Then
                Using br As New HatchBrush(HatchStyle.Percent50, Color.Gray, Color.Transparent)
                    For Each s In nonWorking
                        g.FillRectangle(br, GetX(s.StartDate, axis), axis.Top, GetX(s.EndDate, axis) - GetX(s.StartDate, axis), axis.Height)
                    Next
                End Using
            End If
            If mDisplayOptions.ShowShiftNames Then DrawSpans(g, mViewInfo.Shifts, l.ShiftRow, Color.LightYellow)
            If mDisplayOptions.ShowShiftTargetProgressLine Then
                Using pen As New Pen(Color.DarkGreen, 2) With {.DashStyle = DashStyle.Dash}
                    ' Each shift gets a diagonal from the bottom at its start to the top at its
                    ' end, showing its target progress.
                    For Each s In mViewInfo.Shifts
                        g.DrawLine(pen, GetX(s.StartDate, axis), axis.Bottom, GetX(s.EndDate, axis), axis.Top)
                    Next
                End Using
            End If

            If Not l.OrderRow.IsEmpty Then
                DrawSpans(g, mViewInfo.Orders, l.OrderRow, Color.LightSteelBlue)
                For Each o In mViewInfo.Orders
                    If mDisplayOptions.ShowOrderTargetProgressLine AndAlso o.TargetEndDate.HasValue Then
                        g.DrawLine(Pens.Blue, GetX(o.StartDate, axis), axis.Bottom, GetX(o.TargetEndDate.Value, axis), axis.Top)
                    End If
                    If mDisplayOptions.ShowOrderAutoEndTime AndAlso o.AutoEndDate.HasValue Then
                        Using pen As New Pen(Color.Red, 2) With {.DashStyle = DashStyle.Dot}
                            ' The auto-end line runs from the top of the axis down through the
                            ' order row.
                            g.DrawLine(pen, GetX(o.AutoEndDate.Value, axis), axis.Top, GetX(o.AutoEndDate.Value, axis), l.OrderRow.Bottom)
                        End Using
                    End If
                Next
            End If
            ' Color.Empty makes DrawSpans fill each comment with its own colour.
            DrawSpans(g, mViewInfo.Markers, l.MarkerRow, Color.Empty)

            If mDragStart.HasValue Then
                Using br As New SolidBrush(Color.FromArgb(80, Color.RoyalBlue))
                    g.FillRectangle(br, Math.Min(mDragStart.Value, mDragX), axis.Top, Math.Abs(mDragX - mDragStart.Value), axis.Height)
                End Using
            End If
            g.DrawRectangle(Pens.Gray, axis)
            ' Five labels at 0, ¼, ½, ¾ and the end of the range, each with a tick below the
            ' comment row. A label is centred on its tick but shifted to stay inside the axis.
            ' Example: an 80 px label at x = 20 with the axis left at 10 starts at 10, not at −20.
            For i = 0 To 4
                Dim t = mViewInfo.StartDate.AddTicks((mViewInfo.EndDate - mViewInfo.StartDate).Ticks * i \ 4)
                Dim s = t.ToString("g")
                Dim w = TextRenderer.MeasureText(s, Font).Width
                Dim x = GetX(t, axis)
                g.DrawLine(Pens.Gray, x, l.MarkerRow.Bottom, x, l.MarkerRow.Bottom + 4)
                TextRenderer.DrawText(g, s, Font, New Point(Math.Max(axis.Left, Math.Min(axis.Right - w, x - w \ 2)), l.MarkerRow.Bottom + 5), ForeColor)
            Next
        End Sub

        ''' <summary>One lane per tier of a record (the whole height for off and error), up to the future limit.</summary>
        Private Sub DrawStates(g As Graphics, r As Rectangle)
            For Each rec In mViewInfo.Data
                If rec.StateInfo Is Nothing Then Continue For
                Dim x1 = GetX(rec.StartTime, r)
                ' Records are cut at FutureLimit, so nothing is drawn beyond it. A record shorter
                ' than a pixel still gets one.
                Dim x2 = GetX(If(rec.EndTime > mViewInfo.FutureLimit, mViewInfo.FutureLimit, rec.EndTime), r)
                If x2 <= x1 Then x2 = x1 + 1
                Dim n = rec.StateInfo.Length
                For i = 0 To n - 1
                    Dim info = rec.StateInfo(i).DrawInfo
                    If info Is Nothing Then Continue For
                    ' Hatched tiers take a hatch style derived from their colour and draw it over
                    ' white.
                    Using br As Brush = If(info.Hatched, New HatchBrush(UtilOld.GetHatchStyleFromColor(info.Color), info.Color, Color.White), New SolidBrush(info.Color))
                        ' The lane bounds use integer division of the full height, so the lanes
                        ' tile without gaps. A height of 100 with 3 tiers gives tops 0, 33, 66 and
                        ' heights 33, 33, 34.
                        g.FillRectangle(br, x1, r.Top + r.Height * i \ n, x2 - x1, r.Height * (i + 1) \ n - r.Height * i \ n)
                    End Using
                Next
            Next
        End Sub

        Private Sub DrawSpans(g As Graphics, spans As IEnumerable(Of FloatBarSpan), row As Rectangle, back As Color)
            For Each s In spans
                ' Every span is at least 2 px wide, so short spans stay visible.
                Dim rect As New Rectangle(GetX(s.StartDate, row), row.Top, Math.Max(2, GetX(s.EndDate, row) - GetX(s.StartDate, row)), row.Height)
                Using br As New SolidBrush(If(back.IsEmpty, s.Color, back))
                    g.FillRectangle(br, rect)
                End Using
                g.DrawRectangle(Pens.DimGray, rect)
                Dim text = s.Text
                ' The order row is recognised by its fill colour LightSteelBlue. Only there is the
                ' target amount appended, with at most two decimals.
                If back = Color.LightSteelBlue AndAlso mDisplayOptions.ShowOrderTargetAmount Then text &= " / " & Translate._T("Soll: %1", s.TargetAmount.ToString("0.##"))
                ' The text is clipped to the span, kept on one line and ends with an ellipsis when
                ' it does not fit.
                TextRenderer.DrawText(g, text, Font, rect, Color.Black, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientRectangle)
        End Sub
#End Region

#Region "Mouse"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            ' A drag starts only inside the states area. In the layout with only the run counter
            ' that area is empty, so no range can be dragged.
            If e.Button = MouseButtons.Left AndAlso mViewInfo IsNot Nothing AndAlso GetLayout(ClientRectangle).States.Contains(e.Location) Then
                mDragStart = e.X
                mDragX = e.X
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            ' While dragging, only the band is updated and no tooltip is looked up.
            If mDragStart.HasValue Then
                mDragX = e.X
                Invalidate()
                Return
            End If
            Dim text As String = Nothing
            Dim marker = GetMarkerAt(e.Location)
            Dim state = GetStateAt(e.Location)
            Dim order = GetOrderAt(e.Location)
            ' When items overlap, a comment takes precedence over a state, and a state over an
            ' order.
            If marker IsNot Nothing Then
                text = marker.Text & vbCrLf & marker.StartDate.ToString("g") & " - " & marker.EndDate.ToString("g")
            ElseIf state.HasValue Then
                text = state.Value.DrawInfo.Name & vbCrLf & state.Value.StartTooltip.ToString("g") & " - " & state.Value.EndTooltip.ToString("g")
            ElseIf order IsNot Nothing Then
                text = Translate._T("Auftrag %1", order.Text) & vbCrLf & order.StartDate.ToString("g") & " - " & order.EndDate.ToString("g")
            End If
            ' Equal text, including Nothing twice, returns early so the tooltip is not shown
            ' again.
            If text = mToolTipText Then Return
            mToolTipText = text
            If text Is Nothing Then mToolTip.Hide(Me) Else mToolTip.Show(text, Me, e.X + 12, e.Y + 12)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If Not mDragStart.HasValue Then
                If e.Button = MouseButtons.Left AndAlso GetOrderAt(e.Location) IsNot Nothing Then ShowOrderHandler?.Invoke(New ShowOrderOptions With {.OrderId = GetOrderAt(e.Location).Id})
                ' BuildMenu adds the create-comment item whenever data is set, so the menu appears
                ' on any right click once SetViewInfo has been called.
                If e.Button = MouseButtons.Right AndAlso BuildMenu(e.Location).Items.Count > 0 Then Menu.Show(Me, e.Location)
                Return
            End If
            Dim r = GetLayout(ClientRectangle).States
            ' The pixels are converted with the states area, which is where the drag began.
            ' mDragStart is cleared before the check so the next mouse move shows tooltips again.
            ' A drag of 3 px or less selects nothing.
            Dim x1 = Math.Min(mDragStart.Value, e.X), x2 = Math.Max(mDragStart.Value, e.X)
            mDragStart = Nothing
            Invalidate()
            If x2 - x1 > 3 Then SelectTimeRangeHandler?.Invoke(New TimeRangeOptions With {.StartDate = GetTime(x1, r), .EndDate = GetTime(x2, r)})
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim marker = GetMarkerAt(e.Location)
            ' A double click on a comment opens it for editing; anywhere else it does nothing.
            If marker IsNot Nothing Then EditCommentHandler?.Invoke(New EditCommentOptions With {.CommentId = marker.Id})
        End Sub

        ''' <summary>The context menu for the point: new comment, comment for the state there, edit or delete the comment there, the order there.</summary>
        Friend Function BuildMenu(p As Point) As ContextMenuStrip
            Menu.Items.Clear()
            If mViewInfo Is Nothing Then Return Menu
            ' These values are captured into locals, so the menu lambdas use what was true when
            ' the menu was built, not what mViewInfo holds when an item is clicked.
            Dim slaveId = mViewInfo.SlaveId
            ' A new comment defaults to the whole visible range, cut at FutureLimit.
            Dim range As New TimeRangeOptions With {.StartDate = mViewInfo.StartDate, .EndDate = If(mViewInfo.EndDate > mViewInfo.FutureLimit, mViewInfo.FutureLimit, mViewInfo.EndDate)}
            Menu.Items.Add(Translate._T("Kommentar erstellen..."), Nothing, Sub() CreateNewCommentHandler?.Invoke(New CreateCommentOptions With {.SlaveId = slaveId, .TimeRange = range}))
            Dim state = GetStateAt(p)
            If state.HasValue Then
                Dim stateRange As New TimeRangeOptions With {.StartDate = state.Value.StartTooltip, .EndDate = state.Value.EndTooltip}
                Menu.Items.Add(Translate._T("Kommentar für Zustand '%1' erstellen...", state.Value.DrawInfo.Name), Nothing,
                               Sub() CreateCommentForStateHandler?.Invoke(New CreateCommentForStateOptions With {.SlaveId = slaveId, .StateName = state.Value.DrawInfo.Name, .TimeRange = stateRange}))
            End If
            Dim marker = GetMarkerAt(p)
            If marker IsNot Nothing Then
                Menu.Items.Add(Translate._T("Kommentar bearbeiten..."), Nothing, Sub() EditCommentHandler?.Invoke(New EditCommentOptions With {.CommentId = marker.Id}))
                Menu.Items.Add(Translate._T("Kommentar löschen"), Nothing, Sub() DeleteCommentHandler?.Invoke(New DeleteCommentOptions With {.CommentId = marker.Id}))
            End If
            Dim order = GetOrderAt(p)
            If order IsNot Nothing Then Menu.Items.Add(Translate._T("Auftrag %1 anzeigen", order.Text), Nothing, Sub() ShowOrderHandler?.Invoke(New ShowOrderOptions With {.OrderId = order.Id}))
            Return Menu
        End Function
#End Region
    End Class

End Namespace
