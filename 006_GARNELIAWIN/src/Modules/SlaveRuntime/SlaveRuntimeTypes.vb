Imports System.Threading

Namespace Modules.SlaveRuntime

    ''' <summary>
    ''' The status texts the runtime screen shows over its chart. The order counts: the form shows every type
    ''' after LoadingVisibleSlaves up to CalculationError as a message.
    ''' </summary>
    Public Enum SlaveRuntimeDisplayStatusType
        None
        LoadingVisibleSlaves
        PleaseSelectSlaveToDisplay
        PleaseClickRefreshButton
        Cancelled
        CalculationError
    End Enum

    Public Class SlaveRuntimeDisplayStatusOptions
        Public Property DisplayStatusType As SlaveRuntimeDisplayStatusType
        Public Property Text As String
        Public Property Position As Integer

        Public Shared Function CreateNew(type As SlaveRuntimeDisplayStatusType, Optional text As String = Nothing, Optional position As Integer = 0) As SlaveRuntimeDisplayStatusOptions
            Return New SlaveRuntimeDisplayStatusOptions With {.DisplayStatusType = type, .Text = text, .Position = position}
        End Function
    End Class

    Public Class FloatBarDisplayOptions
        Public Property ShowOrderAutoEndTime As Boolean
        Public Property ShowOrderTargetAmount As Boolean
        Public Property ShowOrderTargetProgressLine As Boolean
        Public Property ShowShiftTargetProgressLine As Boolean
        Public Property ShowOrderRow As Boolean
        Public Property ShowNonWorkingTimeMarks As Boolean
        Public Property ShowShiftNames As Boolean
    End Class

    Public Interface ITimeRange
        ReadOnly Property StartDate As Date
        ReadOnly Property EndDate As Date
    End Interface

    Public Class TimeRangeOptions
        Implements ITimeRange
        Public Property StartDate As Date Implements ITimeRange.StartDate
        Public Property EndDate As Date Implements ITimeRange.EndDate
    End Class

    Public Class ShowOrderOptions
        Public Property OrderId As Integer
    End Class

    Public Class CreateCommentOptions
        Public Property SlaveId As Integer
        Public Property TimeRange As ITimeRange
    End Class

    Public Class CreateCommentForStateOptions
        Inherits CreateCommentOptions
        Public Property StateName As String
    End Class

    Public Class EditCommentOptions
        Public Property CommentId As Integer
    End Class

    Public Class DeleteCommentOptions
        Public Property CommentId As Integer
    End Class

    ''' <summary>
    ''' What the single bar shows: one slave's state spans over a time range.
    ''' </summary>
    Public Interface ISingleFloatBarViewInfo
        ReadOnly Property SlaveId As Integer
        ReadOnly Property Title As String
        ReadOnly Property StartDate As Date
        ReadOnly Property EndDate As Date
        ReadOnly Property States As IList(Of DB.DTO.SlaveRuntimeStateItem)
    End Interface

    ''' <summary>The single bar of the one slave of a runtime calculation.</summary>
    Public Class SingleFloatBarViewInfo
        Implements ISingleFloatBarViewInfo

        Public Sub New(result As DB.DTO.SlaveRuntimeResult)
            Dim slave = result.Slaves.FirstOrDefault()
            SlaveId = If(slave?.SlaveId, 0)
            Title = If(slave?.SlaveName, result.Title)
            StartDate = result.StartDate
            EndDate = result.EndDate
            States = If(slave Is Nothing, New List(Of DB.DTO.SlaveRuntimeStateItem), slave.SlaveRuntimeDataSource.Where(Function(d) d.StateInfo IsNot Nothing).SelectMany(Function(d) d.StateInfo).ToList())
        End Sub

        Public ReadOnly Property SlaveId As Integer Implements ISingleFloatBarViewInfo.SlaveId
        Public ReadOnly Property Title As String Implements ISingleFloatBarViewInfo.Title
        Public ReadOnly Property StartDate As Date Implements ISingleFloatBarViewInfo.StartDate
        Public ReadOnly Property EndDate As Date Implements ISingleFloatBarViewInfo.EndDate
        Public ReadOnly Property States As IList(Of DB.DTO.SlaveRuntimeStateItem) Implements ISingleFloatBarViewInfo.States
    End Class

End Namespace

Namespace Modules.SlaveRuntime.SingleFloatBar

    ''' <summary>
    ''' The runtime chart of one slave: its states as coloured spans along the time axis. A click selects the
    ''' state's time range; the context menu creates a comment for it.
    ''' </summary>
    Public Class SingleFloatBarControl
        Inherits DevExpress.XtraEditors.XtraUserControl

        Private mViewInfo As ISingleFloatBarViewInfo
        Private mDisplayOptions As FloatBarDisplayOptions

        Public Property DisplayMode As SingleFloatBarDisplayMode
        Public Property ShowStatusHandler As Action(Of SlaveRuntimeDisplayStatusOptions)
        Public Property CreateNewCommentHandler As Action(Of CreateCommentOptions)
        Public Property EditCommentHandler As Action(Of EditCommentOptions)
        Public Property DeleteCommentHandler As Action(Of DeleteCommentOptions)
        Public Property SelectTimeRangeHandler As Action(Of ITimeRange)
        Public Property CreateCommentForStateHandler As Action(Of CreateCommentForStateOptions)
        Public Property ShowOrderHandler As Action(Of ShowOrderOptions)

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public ReadOnly Property IsDataSet As Boolean
            Get
                Return mViewInfo IsNot Nothing
            End Get
        End Property

        Public Sub SetViewInfo(info As ISingleFloatBarViewInfo, cancel As CancellationToken)
            mViewInfo = info
            Invalidate()
        End Sub

        Public Sub SetDisplayOptions(options As FloatBarDisplayOptions)
            mDisplayOptions = options
            Invalidate()
        End Sub

        Public Function GetImage(size As Size) As Image
            Dim bmp As New Bitmap(size.Width, size.Height)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                Draw(g, New Rectangle(Point.Empty, size))
            End Using
            Return bmp
        End Function

        Private Function GetBarRect(area As Rectangle) As Rectangle
            Return New Rectangle(area.Left + 10, area.Top + 30, Math.Max(1, area.Width - 20), Math.Max(1, area.Height - 60))
        End Function

        Private Function GetStateAt(x As Integer) As DB.DTO.SlaveRuntimeStateItem?
            If mViewInfo Is Nothing Then Return Nothing
            Dim bar = GetBarRect(ClientRectangle)
            Dim t = mViewInfo.StartDate.AddTicks(CLng((mViewInfo.EndDate - mViewInfo.StartDate).Ticks * ((x - bar.Left) / bar.Width)))
            For Each item In mViewInfo.States
                If item.StateStartDate <= t AndAlso t < item.StateEndDate Then Return item
            Next
            Return Nothing
        End Function

        Private Sub Draw(g As Graphics, area As Rectangle)
            If mViewInfo Is Nothing Then Return
            Dim bar = GetBarRect(area)
            TextRenderer.DrawText(g, mViewInfo.Title, Font, New Point(area.Left + 10, area.Top + 8), ForeColor)
            Dim span = Math.Max(1, (mViewInfo.EndDate - mViewInfo.StartDate).Ticks)
            For Each item In mViewInfo.States
                Dim x1 = bar.Left + CInt(bar.Width * (item.StateStartDate - mViewInfo.StartDate).Ticks / span)
                Dim x2 = bar.Left + CInt(bar.Width * (item.StateEndDate - mViewInfo.StartDate).Ticks / span)
                Using br As Brush = If(item.DrawInfo.Blink OrElse item.DrawInfo.Hatched, New Drawing2D.HatchBrush(UtilOld.GetHatchStyleFromColor(item.DrawInfo.Color), item.DrawInfo.Color, Color.White), New SolidBrush(item.DrawInfo.Color))
                    g.FillRectangle(br, x1, bar.Top, Math.Max(1, x2 - x1), bar.Height)
                End Using
            Next
            g.DrawRectangle(Pens.Gray, bar)
            TextRenderer.DrawText(g, mViewInfo.StartDate.ToString("g"), Font, New Point(bar.Left, bar.Bottom + 4), ForeColor)
            Dim sEnd = mViewInfo.EndDate.ToString("g")
            TextRenderer.DrawText(g, sEnd, Font, New Point(bar.Right - TextRenderer.MeasureText(sEnd, Font).Width, bar.Bottom + 4), ForeColor)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim item = GetStateAt(e.X)
            If Not item.HasValue Then Return
            Dim range As New TimeRangeOptions With {.StartDate = item.Value.StateStartDate, .EndDate = item.Value.StateEndDate}
            If e.Button = MouseButtons.Left Then
                SelectTimeRangeHandler?.Invoke(range)
            ElseIf e.Button = MouseButtons.Right Then
                CreateCommentForStateHandler?.Invoke(New CreateCommentForStateOptions With {.SlaveId = mViewInfo.SlaveId, .StateName = item.Value.DrawInfo.Name, .TimeRange = range})
            End If
        End Sub
    End Class

End Namespace
