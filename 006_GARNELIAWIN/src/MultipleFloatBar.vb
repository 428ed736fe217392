' Hosts a scrollable chart of slave states: the MultipleFloatBarPainter does all drawing and hit
' testing, and this control passes it data, size and scroll position. The painter raises
' ConfigureVScroll and Invalidate back to the control, which keeps the vertical scrollbar in step
' and repaints. Mouse moves show a tooltip over a slave state, and double or right clicks raise
' SwitchToSingleSlaveView. GetImages renders the same data into page bitmaps with a separate
' painter.
Imports System.Drawing.Imaging
Public Class MultipleFloatBar
    Inherits System.Windows.Forms.UserControl
    Private mbStateToolTipVisible As Boolean = False
    Private WithEvents Painter As MultipleFloatBarPainter

    ''' <summary>
    ''' Gibt an dass bei einem DblClick auf einen SlaveState eine RemoteViewer-Maske für den Slave geöffnet werden muss
    ''' </summary>
    ''' <param name="nSlaveId"></param>
    Public Event SwitchToSingleSlaveView(ByVal nSlaveId As Integer)

    ''' <summary>
    ''' Wird ausgelöst nachdem das Painting abgeschlossen wurde
    ''' </summary>
    Public Event PaintingIsFinished()

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Double buffering with all painting in WM_PAINT avoids flicker, since the painter redraws
        ' the whole client area on each paint.
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        'Positionierung + Verankerung des VScrollBar setzen
        With vsbScroll
            .Left = ClientRectangle.Width - .Width
            .Top = 0
            .Height = ClientRectangle.Height
            .Anchor = AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        End With

        ' The painter is created only after InitializeComponent, so handlers that run during
        ' designer setup must cope with Painter being Nothing.
        Painter = New MultipleFloatBarPainter
        Painter.Font = Me.Font
    End Sub

    Public Property Title As String
        Set(value As String)
            Painter.Title = value
        End Set
        Get
            Return Painter.Title
        End Get
    End Property

    Public ReadOnly Property IsDataSet As Boolean
        Get
            Return Painter.DataSource IsNot Nothing
        End Get
    End Property

    Public Sub SetDataSource(value As DB.DTO.SlaveRuntimeResult, displayOptions As Modules.SlaveRuntime.FloatBarDisplayOptions)
        ' With no data the painter falls back to the configured default future limit instead of
        ' reading from a null result.
        Painter.FutureLimit = If(value Is Nothing, Configuration.SlaveRuntime.DefaultFutureLimit, value.FutureLimit)
        Painter.DataSource = value
        Painter.DisplayOptions = displayOptions
        Title = If(value Is Nothing, Nothing, value.Title)
        ' A tooltip left from the previous data could describe a state that no longer exists, so
        ' it is closed.
        HideToolTip()
    End Sub

    Public Sub SetShowStatusAction(action As Action(Of Modules.SlaveRuntime.SlaveRuntimeDisplayStatusOptions))
        Painter.SetShowStatusAction(action)
    End Sub

    Private Sub MultipleFloatBar_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Me.MouseDoubleClick
        Dim hitTestResult As MultipleFloatBarHitTestResult = Painter.HitTest(e.X, e.Y)
        If hitTestResult.HitArea = MultipleFloatBarHitTestAreaEnum.None Then
            Return
        End If

        RaiseEvent SwitchToSingleSlaveView(hitTestResult.SlaveId)
    End Sub

    Private Sub MultipleFloatBar_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        Dim hitTestResult As MultipleFloatBarHitTestResult = Painter.HitTest(e.X, e.Y)
        ' A left click only warns when several states overlap at the point; a single hit does
        ' nothing here.
        If e.Button = MouseButtons.Left Then
            If hitTestResult.HitArea = MultipleFloatBarHitTestAreaEnum.SlaveState Then
                If hitTestResult.MultipleHits Then
                    MsgBox(Translate._T("An der Position befinden sich mehrere Zustände. Bitte vergrößern Sie die Ansicht um den Zustand auszuwählen!"), CType(MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, MsgBoxStyle), MainModule.gsAppTitle)
                End If
            End If
        ElseIf e.Button = MouseButtons.Right Then
            ' A right click on any hit area, not only a slave state, opens the single slave view.
            If hitTestResult.HitArea = MultipleFloatBarHitTestAreaEnum.None Then
                Return
            End If

            RaiseEvent SwitchToSingleSlaveView(hitTestResult.SlaveId)
        End If
    End Sub

    Private Sub MultipleFloatBar_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        Cursor.Current = Cursors.Default
        HideToolTip()
    End Sub

    Private Sub MultipleFloatBar_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim hitTestResult As MultipleFloatBarHitTestResult = Painter.HitTest(e.X, e.Y)
        If hitTestResult.HitArea = MultipleFloatBarHitTestAreaEnum.None Then
            HideToolTip()
            Return
        End If

        Select Case hitTestResult.HitArea
            Case MultipleFloatBarHitTestAreaEnum.SlaveState
                SetToolTip(hitTestResult.ToolTipPoint, hitTestResult.ToolTipTitle, hitTestResult.ToolTipText)
            Case Else
                HideToolTip()
        End Select
    End Sub

    Private mToolTipCurrentPoint As Point?
    Private mToolTipCurrentTitle As String
    Private mToolTipCurrentText As String
    Private Sub SetToolTip(p As Point?, title As String, text As String)
        If mbStateToolTipVisible Then
            ' While the same tooltip is visible it is not shown again, so mouse moves within one
            ' state do not restart it. Two Nothing points count as equal.
            If p.Equals(mToolTipCurrentPoint) And mToolTipCurrentTitle = title And mToolTipCurrentText = text Then
                Return
            End If
        End If

        Dim actualPoint As Point
        If p.HasValue Then
            actualPoint = p.Value
        Else
            ' Without a point from the hit test, the tooltip appears at the current mouse position
            ' in client coordinates.
            actualPoint = PointToClient(Cursor.Position)
        End If

        ttState.ToolTipTitle = title
        ' Empty text is replaced by a translated single space so the tooltip still shows with its
        ' title.
        UtilOld.ShowTooltipAtPosition(Me, ttState, actualPoint, CStr(IIf(text <> "", text, Translate._C(" "))), False)

        mToolTipCurrentPoint = p
        mToolTipCurrentTitle = title
        mToolTipCurrentText = text
        mbStateToolTipVisible = True
    End Sub

    Private Sub HideToolTip()
        If mbStateToolTipVisible Then
            ttState.Hide(Me)
            mbStateToolTipVisible = False
        End If
    End Sub

    Private Sub MultipleFloatBar_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim drawOptions As New MultipleFloatBarDrawOptions

        Dim height As Integer = ClientRectangle.Height
        Dim width As Integer = ClientRectangle.Width
        If vsbScroll.Visible Then
            ' When the scrollbar is shown, the drawing width stops at its left edge so the chart
            ' is not painted beneath it.
            width = vsbScroll.Left
        End If
        drawOptions.GraphicsSize = New Size(width, height)
        Painter.DrawToGraphics(e.Graphics, drawOptions)
        RaiseEvent PaintingIsFinished()
    End Sub

    Private Sub MultipeFloatBar_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resize can fire during InitializeComponent, before the constructor has created the
        ' painter.
        If Painter IsNot Nothing Then
            ' The flag only marks the layout as stale; the painter recalculates on its next draw.
            Painter.NeedRecalcFlag = True
        End If
    End Sub

    Private Sub vsbScroll_ValueChanged(sender As Object, e As EventArgs) Handles vsbScroll.ValueChanged
        Painter.SetVScrollPosition(vsbScroll.Value)
    End Sub

    Private Sub MultipleFloatBar_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        ' One wheel notch is 120 units, and the sign is flipped so wheel up lowers the scroll
        ' value. Delta 240 gives -2; Delta 60 gives CInt(-0.5), which rounds to 0 and does not
        ' scroll.
        DoVScroll(CInt(-e.Delta / 120))
    End Sub

    ''' <summary>
    ''' Moves the scrollbar by count rows, clamped to the range 0 to Maximum minus visible rows plus
    ''' 1. With Maximum 19 and 5 visible rows the top limit is 15, so value 14 plus 3 is set to 15.
    ''' Each change raises ValueChanged, which passes the position to the painter.
    ''' </summary>
    Private Sub DoVScroll(count As Integer)
        If count < 0 Then
            If vsbScroll.Value >= -count Then
                vsbScroll.Value += count
            ElseIf vsbScroll.Value > 0 Then
                vsbScroll.Value = 0
            End If
        ElseIf count > 0 Then
            Dim maxVScroll As Integer = vsbScroll.Maximum - Painter.VisibleSlavesCount + 1
            If vsbScroll.Value + count <= maxVScroll Then
                vsbScroll.Value += count
            ElseIf vsbScroll.Value < maxVScroll Then
                vsbScroll.Value = maxVScroll
            End If
        End If
    End Sub

    Private Sub Painter_ConfigureVScroll(ByVal sender As Object, ByVal e As MultipleFloatBarScrollInfo) Handles Painter.ConfigureVScroll
        ' Invalidate is needed only when visibility changes, because that changes the paint width.
        If Not e.Visible Then
            If vsbScroll.Visible Then
                vsbScroll.Visible = False
                Invalidate()
            End If
        Else
            vsbScroll.Minimum = 0
            vsbScroll.Maximum = e.Maximum
            vsbScroll.SmallChange = 1
            vsbScroll.LargeChange = e.LargeChange
            ' Setting Value here raises ValueChanged and sends the painter's own position back to
            ' it.
            vsbScroll.Value = e.Value

            If Not vsbScroll.Visible Then
                vsbScroll.Visible = True
                Invalidate()
            End If
        End If
    End Sub

    Private Sub Painter_Invalidate() Handles Painter.Invalidate
        Invalidate()
    End Sub

    ''' <summary>
    ''' Returns one bitmap per page of slaves, each the given size at 300 dpi. The control keeps no
    ''' reference to the images.
    ''' </summary>
    Public Function GetImages(size As Size) As Image()
        Dim result As New List(Of Image)
        Dim temp As MultipleFloatBarPainter

        Dim drawOptions As New MultipleFloatBarDrawOptions
        drawOptions.GraphicsSize = size
        drawOptions.DrawBorder = False
        drawOptions.DrawTitle = False

        ' A separate painter is used so the on-screen painter's scroll position, scale mode and
        ' future limit stay unchanged.
        temp = New MultipleFloatBarPainter()
        temp.Font = Painter.Font
        temp.DataSource = Painter.DataSource
        temp.ScaleMode = MultipleFloatBarScalingModeEnum.Image
        ' The future limit is set one minute before the current time for the exported images.
        temp.FutureLimit = DateTime.Now.AddMinutes(-1)
        Dim localindex As Integer = 0
        While localindex < temp.DataSource.Slaves.Count
            temp.SetVScrollPosition(localindex)
            Dim bitmap As New Bitmap(size.Width, size.Height, PixelFormat.Format24bppRgb)
            bitmap.SetResolution(300, 300)
            Using g As Graphics = Graphics.FromImage(bitmap)
                temp.DrawToGraphics(g, drawOptions)
                g.Save()
            End Using
            result.Add(bitmap)
            ' Each page starts at the first slave not drawn on the previous one. With 12 slaves
            ' and 5 visible per page, pages start at 0, 5 and 10, which gives three images.
            localindex += temp.VisibleSlavesCount
        End While

        Return result.ToArray
    End Function

End Class
