Public Class SlaveRuntimeSlavesStatusPainter

    Public Sub DrawToGraphics(g As Graphics, graphicSize As Size, borderVisible As Boolean)
        ' Must run first, because PaintBorder reads the pen width set here.
        Initialize(g)
        If borderVisible Then PaintBorder(g, graphicSize)
    End Sub

    Private mLineWidth1Pt As Integer

    ''' <summary>
    ''' Will initialize the drawing machine for the provided graphics canvas
    ''' </summary>
    Private Sub Initialize(g As Graphics)
        mLineWidth1Pt = ScaleDpi(1, g)
    End Sub

    Private Sub PaintBorder(g As Graphics, graphicsSize As Size)
        '// Border left and top
        Using pen = New Pen(SystemBrushes.ControlDark, mLineWidth1Pt)
            ' Dark top and left edges with light bottom and right edges give a sunken look. The
            ' last pixel drawn is at Width-1 and Height-1.
            g.DrawLine(pen, 0, 0, 0, graphicsSize.Height - 1)
            g.DrawLine(pen, 0, 0, graphicsSize.Width - 1, 0)
        End Using
        '// Border right and bottom
        Using pen = New Pen(SystemBrushes.ControlLight, mLineWidth1Pt)
            g.DrawLine(pen, 0, graphicsSize.Height - 1, graphicsSize.Width - 1, graphicsSize.Height - 1)
            g.DrawLine(pen, graphicsSize.Width - 1, 0, graphicsSize.Width - 1, graphicsSize.Height - 1)
        End Using
    End Sub

    ''' <summary>
    ''' Stretches a given value for the DPI settings of the Grahics object.
    ''' </summary>
    Private Function ScaleDpi(value As Integer, g As Graphics) As Integer
        ' CInt rounds to the nearest integer. At 120 DPI, 1 becomes 1.25 and rounds to 1. At 144
        ' DPI, 1.5 rounds to 2.
        Return CInt(value * g.DpiX / 96)
    End Function

End Class
