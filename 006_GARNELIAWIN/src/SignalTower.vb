Namespace Controls
    ''' <summary>
    ''' A signal tower of up to four lamps (tier 1 at the bottom, beside the panel's last text line). A lamp shows its colour while its state is on;
    ''' a blinking lamp is dimmed while BlinkHidden is set. ErrorState shows the tower grey.
    ''' </summary>
    Public Class SignalTower
        Inherits UserControl

        ''' <summary>
        ''' Each array has indices 0 to 4; the lamps use 1 to 4, so a lamp's number is its index and
        ''' index 0 stays unused.
        ''' </summary>
        Private ReadOnly mHas(4) As Boolean
        Private ReadOnly mState(4) As Boolean
        Private ReadOnly mBlink(4) As Boolean
        ''' <summary>
        ''' Colours are stored as Integer values; OnPaint forces the alpha byte to opaque.
        ''' </summary>
        Private ReadOnly mColor(4) As Integer
        Private mErrorState As Boolean
        Private mBlinkHidden As Boolean
        ''' <summary>
        ''' Set while the mouse is over the tower and EnableHotState is on; it is drawn as a blue
        ''' frame.
        ''' </summary>
        Private mHotState As Boolean

        Public Event HotStateChanged As EventHandler

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Private mDisplayMode As SlaveDisplayMode

        ''' <summary>The lamps are as high as the panel's text lines of this mode.</summary>
        Public Property DisplayMode As SlaveDisplayMode
            Get
                Return mDisplayMode
            End Get
            Set(value As SlaveDisplayMode)
                mDisplayMode = value
                ' The line height is at least 21 pixels; the tower is 1.5 lines wide and 4 lines
                ' plus 2 high. A line height of 30 gives 45 by 122, and any value below 21 gives
                ' 31 by 86.
                Dim line As Integer = Math.Max(21, ViewHandler.GetLineHeight(value))
                Size = New Size(line * 3 \ 2, 4 * line + 2)
            End Set
        End Property
        Public Property EnableHotState As Boolean
        ''' <summary>
        ''' The number of the last lamp whose steady state was switched on; only SetState sets it.
        ''' </summary>
        Public Property LastChangedState As Integer

        Public ReadOnly Property HotState As Boolean
            Get
                Return mHotState
            End Get
        End Property

        Public Sub ClearHotState()
            SetHotState(False)
        End Sub

        Private Sub SetHotState(value As Boolean)
            ' Returns early so that HotStateChanged fires only on a real change.
            If mHotState = value Then Return
            mHotState = value
            RaiseEvent HotStateChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            ' Only an enabled tower becomes hot, but leaving always clears the state, so the hot
            ' state cannot outlast the mouse even if EnableHotState changed meanwhile.
            If EnableHotState Then SetHotState(True)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            SetHotState(False)
        End Sub

        Public Property ErrorState As Boolean
            Get
                Return mErrorState
            End Get
            Set(value As Boolean)
                mErrorState = value
                Invalidate()
            End Set
        End Property

        Public Property BlinkHidden As Boolean
            Get
                Return mBlinkHidden
            End Get
            Set(value As Boolean)
                mBlinkHidden = value
                Invalidate()
            End Set
        End Property

        Private Sub SetState(values() As Boolean, n As Integer, value As Boolean)
            ' Shared by the has, state and blink arrays; an unchanged value returns without a
            ' repaint.
            If values(n) = value Then Return
            values(n) = value
            ' A reference comparison picks out the steady-state array, and only switching on is
            ' recorded: SlaveState3 = True sets LastChangedState to 3, while switching it off
            ' keeps the earlier number.
            If values Is mState AndAlso value Then LastChangedState = n
            Invalidate()
        End Sub

        Private Sub SetColor(n As Integer, value As Integer)
            ' Unlike SetState, a colour change always repaints, even when the value is unchanged.
            mColor(n) = value
            Invalidate()
        End Sub

        Public Property HasState1 As Boolean
            Get
                ' Whether the tower has lamp 1; a missing lamp is painted transparent and gets no
                ' frame.
                Return mHas(1)
            End Get
            Set(value As Boolean)
                SetState(mHas, 1, value)
            End Set
        End Property
        Public Property HasState2 As Boolean
            Get
                Return mHas(2)
            End Get
            Set(value As Boolean)
                SetState(mHas, 2, value)
            End Set
        End Property
        Public Property HasState3 As Boolean
            Get
                Return mHas(3)
            End Get
            Set(value As Boolean)
                SetState(mHas, 3, value)
            End Set
        End Property
        Public Property HasState4 As Boolean
            Get
                Return mHas(4)
            End Get
            Set(value As Boolean)
                SetState(mHas, 4, value)
            End Set
        End Property

        Public Property SlaveState1 As Boolean
            Get
                ' Steady state of lamp 1; while it is off, the lamp shows its colour pale.
                Return mState(1)
            End Get
            Set(value As Boolean)
                SetState(mState, 1, value)
            End Set
        End Property
        Public Property SlaveState2 As Boolean
            Get
                Return mState(2)
            End Get
            Set(value As Boolean)
                SetState(mState, 2, value)
            End Set
        End Property
        Public Property SlaveState3 As Boolean
            Get
                Return mState(3)
            End Get
            Set(value As Boolean)
                SetState(mState, 3, value)
            End Set
        End Property
        Public Property SlaveState4 As Boolean
            Get
                Return mState(4)
            End Get
            Set(value As Boolean)
                SetState(mState, 4, value)
            End Set
        End Property

        Public Property SlaveState1Blink As Boolean
            Get
                ' Blinking lamp 1 is pale while BlinkHidden is set; BlinkHidden is shared by all
                ' lamps, so every blinking lamp dims and lights together.
                Return mBlink(1)
            End Get
            Set(value As Boolean)
                SetState(mBlink, 1, value)
            End Set
        End Property
        Public Property SlaveState2Blink As Boolean
            Get
                Return mBlink(2)
            End Get
            Set(value As Boolean)
                SetState(mBlink, 2, value)
            End Set
        End Property
        Public Property SlaveState3Blink As Boolean
            Get
                Return mBlink(3)
            End Get
            Set(value As Boolean)
                SetState(mBlink, 3, value)
            End Set
        End Property
        Public Property SlaveState4Blink As Boolean
            Get
                Return mBlink(4)
            End Get
            Set(value As Boolean)
                SetState(mBlink, 4, value)
            End Set
        End Property

        Public Property StateColor1 As Integer
            Get
                ' Colour of lamp 1; its alpha is ignored at paint time.
                Return mColor(1)
            End Get
            Set(value As Integer)
                SetColor(1, value)
            End Set
        End Property
        Public Property StateColor2 As Integer
            Get
                Return mColor(2)
            End Get
            Set(value As Integer)
                SetColor(2, value)
            End Set
        End Property
        Public Property StateColor3 As Integer
            Get
                Return mColor(3)
            End Get
            Set(value As Integer)
                SetColor(3, value)
            End Set
        End Property
        Public Property StateColor4 As Integer
            Get
                Return mColor(4)
            End Get
            Set(value As Integer)
                SetColor(4, value)
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Four equal rows inside a 2-pixel border, each at least 1 pixel high: a client height
            ' of 122 gives h = 118 \ 4 = 29.
            Dim h = Math.Max(1, (ClientSize.Height - 4) \ 4)
            For n = 1 To 4
                ' Lamp n sits (4 - n) rows down, so lamp 4 is on top at Y 2 and lamp 1 is at the
                ' bottom at Y 89, each 27 pixels high.
                Dim rc As New Rectangle(2, 2 + (4 - n) * h, ClientSize.Width - 5, h - 2)
                ' Or with &HFF000000 sets the alpha byte to 255, so a stored colour is always
                ' drawn opaque; values that already carry that byte stay the same.
                Dim c = Color.FromArgb(&HFF000000 Or mColor(n))
                ' The order matters: error grey wins over everything, a missing lamp wins over its
                ' state, and only an existing lamp is dimmed.
                If mErrorState Then
                    c = Color.Gray
                ElseIf Not mHas(n) Then
                    c = Color.Transparent
                ElseIf Not mState(n) OrElse (mBlink(n) AndAlso mBlinkHidden) Then
                    ' Pale when off, or when blinking while BlinkHidden is set; a blinking lamp
                    ' that is off stays pale in both phases.
                    c = ControlPaint.LightLight(c)
                End If
                Using br As New SolidBrush(c)
                    e.Graphics.FillRectangle(br, rc)
                End Using
                ' The frame is drawn only for existing lamps, blue while hot, even in the error
                ' state.
                If mHas(n) Then e.Graphics.DrawRectangle(If(mHotState, Pens.Blue, Pens.DimGray), rc)
            Next
        End Sub
    End Class
End Namespace

Namespace Global.GARNELIA.WCOM.MasterSlaveAPI
    ''' <summary>The device API's names for the tower's display mode and lamp colours (ARGB), as the designers write them.</summary>
    Public Enum SlaveDisplayMode
        Normal
    End Enum

    Public Enum eStateColor
        ''' <summary>
        ''' Carries the alpha byte FF, which the Or in OnPaint leaves unchanged.
        ''' </summary>
        Red = &HFFFF0000
    End Enum
End Namespace

Namespace Global.GARNELIA.WinSpy.One.Const
    Public Enum State
        ''' <summary>
        ''' Also an ARGB value with full alpha, which the Or in OnPaint leaves unchanged.
        ''' </summary>
        State_Green = &HFF00FF00
    End Enum
End Namespace
