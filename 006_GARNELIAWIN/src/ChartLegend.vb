' Draws a chart legend as a control, with a colored marker and a label for each added series,
' stacked in one column or split into two. PaintRecalc computes the layout into the shared
' mDrawInfo structure and into each item's edges. The Paint handler reuses that layout until
' NeedRecalc is set again by a setter, a resize or AddLegendItem. GetOptimumSize runs the same
' layout at once so a caller can size the control before it paints. Each paint draws the frame,
' then the markers and text, then the optional column separators.
Imports System.Drawing.Drawing2D
Imports WIN.Common

Public Class ChartLegend
    ''' <summary>
    ''' PaintRecalc fills Width, Height and the four edges, and PaintLegendItems reads them.
    ''' </summary>
    Private Class SeriesInfo
        Public Property sFullName As String
        Public Property sShortName As String
        Public Property Color As Color
        Public Property bBlink As Boolean
        Public Property bProductivity As Boolean
        Public Property Width As Integer
        Public Property Height As Integer
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer
    End Class

    ''' <summary>
    ''' Layout cache; bNeedRecalc marks it stale, and ColumnLocations holds the top points of the
    ''' separator lines.
    ''' </summary>
    Private Structure DrawPositions
        Public bNeedRecalc As Boolean
        Public bShowFullLegendText As Boolean
        Public nHorizontalIndent As Integer
        Public nVerticalIndent As Integer
        Public nMarkerLeft As Integer
        Public nMarkerTop As Integer
        Public nMarkerHeight As Integer
        Public nMarkerWidth As Integer
        Public nLegendWidth As Integer
        Public nLegendHeight As Integer
        Public nColumnLinesCount As Integer
        Public ColumnLocations As List(Of Point)
    End Structure


    Dim mLegendItems As List(Of SeriesInfo)
    Dim mDrawInfo As DrawPositions
    Dim mbShowColumnLines As Boolean
    Dim mbLegendTitleVisible As Boolean
    ''' <summary>
    ''' Defaults to 8; a legend with more items than this is split into two columns.
    ''' </summary>
    Dim mnMaxRowCount As Integer

    Public Property MaxRowCount As Integer
        Set(ByVal Value As Integer)
            mnMaxRowCount = Value
            ' Goes through NeedRecalc rather than the field, so the control is also invalidated.
            NeedRecalc = True
        End Set
        Get
            Return mnMaxRowCount
        End Get
    End Property

    Public Property ShowColumnLines As Boolean
        Set(ByVal Value As Boolean)
            mbShowColumnLines = Value
        End Set
        Get
            Return mbShowColumnLines
        End Get
    End Property

    Public Property LegendTitleVisible As Boolean
        Set(ByVal Value As Boolean)
            mbLegendTitleVisible = Value
            ' PaintRecalc places the markers below the label's Bottom only while the title is
            ' visible.
            lblLegendTitle.Visible = Value
            NeedRecalc = True
        End Set
        Get
            Return mbLegendTitleVisible
        End Get
    End Property

    Public Property LegendTitle As String
        Set(ByVal Value As String)
            lblLegendTitle.Text = Value
        End Set
        Get
            Return lblLegendTitle.Text
        End Get
    End Property


    Public ReadOnly Property LegendItemsCount As Integer
        Get
            Return mLegendItems.Count
        End Get
    End Property

    Public Property ShowFullLegendText As Boolean
        Get
            Return mDrawInfo.bShowFullLegendText
        End Get
        Set(value As Boolean)
            mDrawInfo.bShowFullLegendText = value
            NeedRecalc = True
        End Set
    End Property

    ''' <summary>
    ''' Setting True also invalidates the control so that the next paint redoes the layout; setting
    ''' False repaints nothing.
    ''' </summary>
    Public Property NeedRecalc As Boolean
        Get
            Return mDrawInfo.bNeedRecalc
        End Get
        Set(value As Boolean)
            mDrawInfo.bNeedRecalc = value
            If mDrawInfo.bNeedRecalc Then
                Me.Invalidate()
            End If
        End Set
    End Property

    Public Sub New()
        mLegendItems = New List(Of SeriesInfo)
        mDrawInfo = New DrawPositions
        mDrawInfo.bNeedRecalc = True
        mbShowColumnLines = False
        mnMaxRowCount = 8

        InitializeComponent()

        ' Together these make painting a single double-buffered pass in the Paint handler, without
        ' a separate background erase.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        Invalidate()
    End Sub

    Public Sub AddLegendItem(sFullName As String, sShortName As String, cColor As Color, bBlink As Boolean, bProductivity As Boolean)
        Dim item As New SeriesInfo
        item.sFullName = sFullName
        item.sShortName = sShortName
        item.Color = cColor
        item.bBlink = bBlink
        item.bProductivity = bProductivity
        mLegendItems.Add(item)
        ' Sets the field directly, with no Invalidate, so the new item shows at the next paint or
        ' GetOptimumSize.
        mDrawInfo.bNeedRecalc = True
    End Sub

    Public Sub ClearLegendItems()
        mLegendItems.Clear()
    End Sub

    Private Sub PaintRecalc(g As Graphics)
        Dim nLegendTitleWidth As Integer
        Dim nLegendTitleBottom As Integer

        ' The title width below is measured even when the title is hidden, so it still sets a
        ' minimum legend width.
        nLegendTitleBottom = IIf(LegendTitleVisible, lblLegendTitle.Bottom, 0)
        nLegendTitleWidth = CInt(g.MeasureString(lblLegendTitle.Text, lblLegendTitle.Font).Width)

        mDrawInfo.bNeedRecalc = False
        mDrawInfo.nHorizontalIndent = 2
        mDrawInfo.nVerticalIndent = 4
        mDrawInfo.nMarkerTop = mDrawInfo.nVerticalIndent + nLegendTitleBottom
        mDrawInfo.nMarkerLeft = mDrawInfo.nHorizontalIndent
        mDrawInfo.nMarkerWidth = 20
        ' The marker height follows the font, so a 9-point font gives an 8-pixel marker.
        mDrawInfo.nMarkerHeight = CInt(Me.Font.SizeInPoints - 1)
        mDrawInfo.nLegendHeight = 0
        mDrawInfo.nLegendWidth = 0
        mDrawInfo.nColumnLinesCount = 0
        mDrawInfo.ColumnLocations = New List(Of Point)

        ' With no items, width and height stay 0, so GetOptimumSize returns 0x0 and no separators
        ' exist.
        If mLegendItems.Count = 0 Then
            Exit Sub
        End If


        Dim sDrawText As String
        Dim sz As SizeF
        Dim nItemLeft As Integer = mDrawInfo.nMarkerLeft
        Dim nItemTop As Integer = mDrawInfo.nMarkerTop
        Dim nRowRight As Integer
        ' Index of the last item in the first column. With 11 items, Ceiling(5.5) - 1 = 5, so
        ' items 0 to 5 fill column one and items 6 to 10 fill column two.
        Dim nChange As Integer = CInt(Math.Ceiling(mLegendItems.Count / 2) - 1)

        For i As Integer = 0 To mLegendItems.Count - 1
            Dim it As SeriesInfo = mLegendItems(i)
            sDrawText = IIf(ShowFullLegendText, it.sFullName, it.sShortName)
            sz = g.MeasureString(sDrawText, Font)
            it.Width = CInt(sz.Width + mDrawInfo.nMarkerWidth)
            it.Height = CInt(Math.Max(sz.Height, mDrawInfo.nMarkerHeight))

            it.Left = nItemLeft
            it.Right = it.Left + it.Width
            it.Top = nItemTop
            it.Bottom = it.Top + it.Height

            ' Rows step by the marker height, not by the item's measured Height, so row spacing is
            ' uniform.
            nItemTop += mDrawInfo.nMarkerHeight + mDrawInfo.nVerticalIndent
            ' Widest right edge seen so far; the second column starts beyond it.
            nRowRight = Math.Max(nRowRight, it.Right)

            ' Fires at most once, because nChange is a single index, so there are never more than
            ' two columns.
            If mLegendItems.Count > mnMaxRowCount AndAlso i = nChange Then
                nItemTop = mDrawInfo.nMarkerTop
                nItemLeft = nRowRight + mDrawInfo.nHorizontalIndent + 1
                mDrawInfo.nColumnLinesCount += 1

                ' The separator starts at the title's bottom, or at 0 when the title is hidden,
                ' and sits 3 pixels left of the new column.
                mDrawInfo.ColumnLocations.Add(New Point(nItemLeft - 3, nLegendTitleBottom))
            End If

            mDrawInfo.nLegendHeight = Math.Max(mDrawInfo.nLegendHeight, it.Bottom)
            ' The title width counts too, so a long title widens the legend.
            mDrawInfo.nLegendWidth = Math.Max(mDrawInfo.nLegendWidth, Math.Max(it.Right, nLegendTitleWidth))
        Next

        ' Adds a right margin equal to the left indent.
        mDrawInfo.nLegendWidth += mDrawInfo.nHorizontalIndent
    End Sub

    Public Function GetOptimumSize() As Size
        Dim szOptimum As New Size

        ' Computes the layout at once instead of waiting for a paint, on a bitmap: CreateGraphics would
        ' create the handle before the parent's, and Mono leaves such a window outside its parent.
        Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
            PaintRecalc(g)
        End Using
        ' These are the far right and bottom edges measured from the origin, so they include
        ' indents and the title area.
        szOptimum.Width = mDrawInfo.nLegendWidth
        szOptimum.Height = mDrawInfo.nLegendHeight

        Return szOptimum
    End Function

    Private Sub ChartLegend_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        ' The layout is redone only when stale, and otherwise reused from mDrawInfo.
        If NeedRecalc Then PaintRecalc(e.Graphics)

        PaintBorder(e.Graphics)
        PaintLegendItems(e.Graphics)
        PaintColumnLines(e.Graphics)
    End Sub

    Private Sub PaintBorder(g As Graphics)
        Dim nTopIndent As Integer
        Dim rect As Rectangle

        'draw frame
        nTopIndent = mDrawInfo.nMarkerTop - mDrawInfo.nVerticalIndent
        ' The frame top sits one vertical indent above the first marker, it spans the full client
        ' width, and its bottom edge lies at the legend height minus 1.
        rect = New Rectangle(0, nTopIndent, Me.ClientSize.Width - 1, mDrawInfo.nLegendHeight - 1 - nTopIndent)
        g.DrawRectangle(Pens.DarkGray, rect)
    End Sub

    Private Sub PaintLegendItems(g As Graphics)
        Dim itemRect As Rectangle
        Dim szMarker As New Size(mDrawInfo.nMarkerWidth, mDrawInfo.nMarkerHeight)

        'items
        For i As Integer = 0 To mLegendItems.Count - 1
            Dim it As SeriesInfo = mLegendItems(i)

            'marker
            Dim br As Brush
            ' Blinking series get a wide diagonal hatch: a ForwardDiagonal result from
            ' UtilOld.GetHatchStyleFromColor selects the downward style, and any other result
            ' selects the upward style.
            If it.bBlink Then
                Dim Style As Drawing2D.HatchStyle
                If UtilOld.GetHatchStyleFromColor(it.Color) = HatchStyle.ForwardDiagonal Then
                    Style = Drawing2D.HatchStyle.WideDownwardDiagonal
                Else
                    Style = Drawing2D.HatchStyle.WideUpwardDiagonal
                End If

                br = New HatchBrush(Style, it.Color, ControlPaint.LightLight(it.Color))
            ElseIf it.bProductivity Then
                ' Productivity series get a dense hatch of the color over its lightest tint, and
                ' all other series a solid fill.
                br = New HatchBrush(Drawing2D.HatchStyle.Percent90, it.Color, ControlPaint.LightLight(it.Color))
            Else
                Dim c As Color = it.Color
                br = New SolidBrush(c)
            End If

            itemRect = New Rectangle(New Point(it.Left, it.Top), szMarker)

            Dim col As System.Drawing.Color
            ' The outline darkens each channel to 80%, so (200, 100, 50) becomes (160, 80, 40).
            col = Color.FromArgb(255, CInt(it.Color.R * 0.8D), CInt(it.Color.G * 0.8D), CInt(it.Color.B * 0.8D))

            ' Width and height are reduced by 1 so that the fill and outline stay inside the
            ' marker size.
            g.FillRectangle(br, itemRect.Left, itemRect.Top, itemRect.Width - 1, itemRect.Height - 1)
            ' A new brush is created for each item, so it is released here on every pass.
            br.Dispose()
            Using outlinePen As New Pen(col)
                g.DrawRectangle(outlinePen, itemRect.Left, itemRect.Top, itemRect.Width - 1, itemRect.Height - 1)
            End Using

            'text
            Dim sDrawText As String
            Dim nTextDeltaH As Single
            Dim nTextY As Single
            sDrawText = IIf(ShowFullLegendText, it.sFullName, it.sShortName)
            nTextDeltaH = TextRenderer.MeasureText(sDrawText, Font).Height
            ' Centers the text on the marker: with text 15 high and marker 8, (15 - 8 + 1) / 2 =
            ' 4, so the text is drawn 4 pixels above the item's top.
            nTextY = it.Top - ((nTextDeltaH - szMarker.Height + 1) / 2)
            TextRenderer.DrawText(g, sDrawText, Font, New Point(it.Left + szMarker.Width, CInt(nTextY)), Color.Black)
        Next
    End Sub

    ''' <summary>
    ''' Separators are drawn only when enabled and when the layout actually split the items into
    ''' columns.
    ''' </summary>
    Private Sub PaintColumnLines(g As Graphics)
        If Not mbShowColumnLines Then
            Exit Sub
        End If
        If mDrawInfo.nColumnLinesCount = 0 Then
            Exit Sub
        End If

        Using linePen As New Pen(Color.DarkGray)
            For Each columnLocation As Point In mDrawInfo.ColumnLocations
                ' Each line runs down from the title bottom to 2 pixels above the legend's bottom
                ' edge.
                g.DrawLine(linePen, columnLocation, New Point(columnLocation.X, mDrawInfo.nLegendHeight - 2))
            Next
        End Using
    End Sub

    Private Sub ChartLegend_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Marks the layout stale, which also triggers a repaint through NeedRecalc.
        NeedRecalc = True
    End Sub
End Class
