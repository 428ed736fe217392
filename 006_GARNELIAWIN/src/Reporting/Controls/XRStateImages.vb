Imports GARNELIA.WIN.DTO

Namespace Reporting.Controls

    ''' <summary>
    ''' A report picture of a lamp tier in its colour: full while on, hatched while blinking, an empty frame
    ''' otherwise.
    ''' </summary>
    Public Class XRTierStateImage
        Inherits DevExpress.XtraReports.UI.XRPictureBox

        ''' <summary>
        ''' Colour used until Color is set; the constructor already draws with it.
        ''' </summary>
        Private mColor As Color = Color.Red
        Private mState As SlaveTierState

        Public Sub New()
            ' Builds the picture at once, so a new control has an image before any property is
            ' set.
            UpdateImage()
        End Sub

        Public Property Color As Color
            Get
                Return mColor
            End Get
            Set(value As Color)
                mColor = value
                ' Each setter rebuilds the whole picture, so Color and State may be set in either
                ' order.
                UpdateImage()
            End Set
        End Property

        Public Property State As SlaveTierState
            Get
                Return mState
            End Get
            Set(value As SlaveTierState)
                mState = value
                UpdateImage()
            End Set
        End Property

        Private Sub UpdateImage()
            Image = GetStateImage(Function(g, rc)
                                      ' Any state other than On or Blink leaves no brush, so only
                                      ' the gray frame is drawn.
                                      Dim br As Brush = Nothing
                                      If mState = SlaveTierState.On Then br = New SolidBrush(mColor)
                                      ' Blinking is shown as a hatch in the lamp colour on white;
                                      ' UtilOld.GetHatchStyleFromColor picks the hatch style for
                                      ' each colour.
                                      If mState = SlaveTierState.Blink Then br = New Drawing2D.HatchBrush(UtilOld.GetHatchStyleFromColor(mColor), mColor, Color.White)
                                      If br IsNot Nothing Then g.FillRectangle(br, rc)
                                      ' The returned pen is the frame's, which GetStateImage draws
                                      ' after the fill.
                                      Return Pens.Gray
                                  End Function)
        End Sub

        ''' <summary>A small picture: fill draws into the rectangle and tells the pen of its frame.</summary>
        Friend Shared Function GetStateImage(fill As Func(Of Graphics, Rectangle, Pen)) As Image
            ' A 32 by 16 bitmap. The rectangle is 31 by 15 because DrawRectangle covers width + 1
            ' and height + 1 pixels, so the frame runs from (0, 0) to (31, 15), the last pixel
            ' column and row.
            Dim bmp As New Bitmap(32, 16)
            Using g = Graphics.FromImage(bmp)
                Dim rc As New Rectangle(0, 0, 31, 15)
                ' fill runs first, as the argument, so the frame is drawn over the filled area.
                g.DrawRectangle(fill(g, rc), rc)
            End Using
            ' The bitmap is not disposed here; once returned, it belongs to the caller.
            Return bmp
        End Function
    End Class

    ''' <summary>
    ''' A report picture in the colour of a productivity state (productive, unproductive, undefined).
    ''' </summary>
    Public Class XRProductivityStateImage
        Inherits DevExpress.XtraReports.UI.XRPictureBox

        Private mState As ProductiveState

        Public Property State As ProductiveState
            Get
                Return mState
            End Get
            Set(value As ProductiveState)
                mState = value
                ' Productive and Unproductive get their own colours; any other state gets the
                ' Undefined colour.
                Dim c = If(value = ProductiveState.Productive, SpecialColors.Productive, If(value = ProductiveState.Unproductive, SpecialColors.Unproductive, SpecialColors.Undefined))
                Image = XRTierStateImage.GetStateImage(Function(g, rc)
                                                           Using br As New SolidBrush(c)
                                                               g.FillRectangle(br, rc)
                                                           End Using
                                                           Return Pens.Gray
                                                       End Function)
            End Set
        End Property
    End Class

End Namespace
