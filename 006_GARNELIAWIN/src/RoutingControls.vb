''' <summary>
''' Draws the routing tree of RoutingInfo: each master and slave at its grid position, a line to its parent.
''' </summary>
Public Class RoutingTree
    Inherits Windows.Forms.UserControl

    ''' <summary>
    ''' Nothing until SetRoutingInfo is called; it is protected so RoutingNotConnected reads the
    ''' same info.
    ''' </summary>
    Protected mRoutingInfo As RoutingInfo

    Public Sub New()
        DoubleBuffered = True
        AutoScroll = True
    End Sub

    Public Sub SetRoutingInfo(info As RoutingInfo)
        mRoutingInfo = info
        ' Only stores the info and repaints; positions come from the entries themselves.
        Invalidate()
    End Sub

    Protected Overridable Function GetEntries() As IEnumerable(Of RoutingInfo.RoutingTreeEntry)
        ' Entries flagged ReceiveError are left out of the tree.
        Return From qItem In mRoutingInfo.RoutingTree Where Not qItem.ReceiveError
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If mRoutingInfo Is Nothing Then Return
        ' The scroll area is set from the info's extents at each paint.
        AutoScrollMinSize = New Size(mRoutingInfo.MaxWidth, mRoutingInfo.MaxHeight)
        ' AutoScrollPosition is zero or negative once scrolled, so shifting by it keeps all
        ' drawing in tree coordinates.
        e.Graphics.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
        ' Lines are drawn in a first pass so that the boxes of the second pass cover their ends.
        For Each entry In GetEntries()
            If entry.ParentNode IsNot Nothing Then
                e.Graphics.DrawLine(Pens.Gray, entry.X1, entry.Y1, entry.ParentNode.X1, entry.ParentNode.Y1)
            End If
        Next
        For Each entry In GetEntries()
            ' An 80 by 40 box centred on the entry: an entry at (100, 60) gives a box from (60,
            ' 40) to (140, 80).
            Dim rc As New Rectangle(entry.X1 - 40, entry.Y1 - 20, 80, 40)
            e.Graphics.FillRectangle(If(entry.Master, Brushes.LightSteelBlue, Brushes.WhiteSmoke), rc)
            e.Graphics.DrawRectangle(If(entry.ReceiveError, Pens.Red, Pens.Black), rc)
            TextRenderer.DrawText(e.Graphics, entry.DeviceName, Font, rc, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        Next
    End Sub
End Class

''' <summary>
''' Lists the slaves of RoutingInfo that no master receives, side by side.
''' </summary>
Public Class RoutingNotConnected
    Inherits RoutingTree

    Protected Overrides Function GetEntries() As IEnumerable(Of RoutingInfo.RoutingTreeEntry)
        Dim entries As New List(Of RoutingInfo.RoutingTreeEntry)
        For i = 0 To mRoutingInfo.NotConnectedSlavesCount - 1
            Dim entry = mRoutingInfo.GetNotConnectedEntry(i)
            ' The i-th slave is centred in the i-th grid column on a single row at Y 40; with i =
            ' 2, for example, X is two grid widths plus half of one (integer half). The position
            ' is written onto the entry that GetNotConnectedEntry returns, on every call.
            entry.X1 = RoutingInfo.GRID_WIDTH * i + RoutingInfo.GRID_WIDTH \ 2
            entry.Y1 = 40
            entries.Add(entry)
        Next
        Return entries
    End Function
End Class
