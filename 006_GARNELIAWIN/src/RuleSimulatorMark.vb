''' <summary>
''' On every paint, the control reshapes itself into a hollow four-pixel frame, so only its border
''' shows.
''' </summary>
Public Class RuleSimulatorMark

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim path As New System.Drawing.Drawing2D.GraphicsPath()
        path.AddRectangle(New Rectangle(4, 0, Me.Width - 4, 4))
        path.AddRectangle(New Rectangle(0, 0, 4, Me.Height))
        path.AddRectangle(New Rectangle(Me.Width - 4, 4, 4, Me.Height))
        path.AddRectangle(New Rectangle(4, Me.Height - 4, Me.Width - 8, Me.Height))
        ' Outside the region, nothing is drawn or clicked.
        Me.Region = New Region(path)
        path.Dispose()
    End Sub

End Class
