' Stand-in for DevExpress.XtraCharts: series and points are data (from the designer or bound from
' DataSource through SeriesDataMember and the series template); the chart draws them plainly as
' bars or a pie and asks CustomDrawSeriesPoint for each point.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils

Namespace DevExpress.XtraCharts

    Public Enum ViewType
        Bar
        StackedBar
        FullStackedBar
        SideBySideStackedBar
        Point
        Line
        Area
        Pie
        Doughnut
    End Enum

    Public Enum ScaleType
        Qualitative
        Numerical
        DateTime
        [Auto]
    End Enum

    Public Enum LegendAlignmentHorizontal
        Left
        LeftOutside
        Center
        Right
        RightOutside
    End Enum

    Public Enum LegendAlignmentVertical
        Top
        TopOutside
        Center
        Bottom
        BottomOutside
    End Enum

    Public Enum LegendDirection
        TopToBottom
        BottomToTop
        LeftToRight
        RightToLeft
    End Enum

    Public Enum DashStyle
        Empty
        Solid
        Dash
        Dot
        DashDot
        DashDotDot
    End Enum

    Public Enum FillMode
        Empty
        Solid
        Gradient
        Hatch
    End Enum

    Public Enum RectangleGradientMode
        TopToBottom
        BottomToTop
        LeftToRight
        RightToLeft
    End Enum

    Public Enum PaletteScaleMode
        Repeat
        Extrapolate
    End Enum

    Public Enum BarSeriesLabelPosition
        Top
        Center
        TopInside
        BottomInside
    End Enum

    Public Class ChartElement
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RectangleIndents
        Public Property All As Integer
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer
    End Class

    Public Class LineStyle
        Public Property DashStyle As DashStyle
        Public Property Thickness As Integer = 1
    End Class

    Public Class BorderOptions
        Public Property Color As Color
        Public Property Visibility As DefaultBoolean
        Public Property Visible As Boolean = True
    End Class

    Public Class FillOptionsBase
    End Class

    Public Class RectangleGradientFillOptions
        Inherits FillOptionsBase

        Public Property GradientMode As RectangleGradientMode
        Public Property Color2 As Color
    End Class

    Public Class HatchFillOptions
        Inherits FillOptionsBase

        Public Property HatchStyle As Drawing2D.HatchStyle
        Public Property Color2 As Color
    End Class

    Public Class FillStyle
        Public Property FillMode As FillMode
        Public Property Options As FillOptionsBase
    End Class

    Public Class TextElement
        Inherits ChartElement

        Public Property Text As String = ""
        Public Property Font As Font = Control.DefaultFont
        Public Property Visibility As DefaultBoolean
        Public Property Visible As Boolean = True
    End Class

    Public Class ChartTitle
        Inherits TextElement

        Public Property Alignment As StringAlignment
        Public Property EnableAntialiasing As DefaultBoolean
        Public Property Indent As Integer
        Public Property MaxLineCount As Integer
        Public Property Dock As ChartTitleDockStyle
    End Class

    Public Enum ChartTitleDockStyle
        Top
        Bottom
        Left
        Right
    End Enum

    Public Class ChartTitleCollection
        Inherits List(Of ChartTitle)
    End Class

    Public Class Legend
        Inherits ChartElement

        Public Property Name As String = ""
        Public Property AlignmentHorizontal As LegendAlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
        Public Property AlignmentVertical As LegendAlignmentVertical
        Public Property BackColor As Color
        Public ReadOnly Property Border As New BorderOptions
        Public Property Direction As LegendDirection
        Public Property EquallySpacedItems As Boolean = True
        Public Property Visibility As DefaultBoolean = DefaultBoolean.Default
        Public Property Visible As Boolean = True
    End Class

    Public Class ResolveOverlappingOptions
        Public Property AllowRotate As Boolean
        Public Property AllowStagger As Boolean
        Public Property MinIndent As Integer
    End Class

    Public Class AxisLabel
        Public Property TextPattern As String = ""
        Public ReadOnly Property ResolveOverlappingOptions As New ResolveOverlappingOptions
    End Class

    Public Class GridLines
        Public Property Visible As Boolean
        Public Property MinorVisible As Boolean
    End Class

    Public Class Tickmarks
        Public Property Visible As Boolean = True
        Public Property MinorVisible As Boolean = True
    End Class

    Public Class ScaleBreakOptions
        Public Property MaxCount As Integer
        Public Property Enabled As Boolean
    End Class

    Public Class WholeRange
        Public Property Auto As Boolean = True
        Public Property MinValue As Object
        Public Property MaxValue As Object
    End Class

    Public Class ConstantLine
        Inherits ChartElement

        Public Property Name As String = ""
        Public Property AxisValueSerializable As String
        Public Property Color As Color
        Public Property Visible As Boolean = True
        Public Property LegendText As String
        Public Property LegendName As String
        Public ReadOnly Property LineStyle As New LineStyle
        Public ReadOnly Property Title As New TextElement
    End Class

    Public Class ConstantLineCollection
        Inherits List(Of ConstantLine)
    End Class

    Public Class Axis
        Public Property Visibility As DefaultBoolean = DefaultBoolean.Default
        Public Property Visible As Boolean = True
        Public Property Interlaced As Boolean
        Public Property MinorCount As Integer = 2
        Public Property VisibleInPanesSerializable As String
        Public ReadOnly Property Label As New AxisLabel
        Public ReadOnly Property GridLines As New GridLines
        Public ReadOnly Property Tickmarks As New Tickmarks
        Public ReadOnly Property WholeRange As New WholeRange
        Public ReadOnly Property AutoScaleBreaks As New ScaleBreakOptions
        Public ReadOnly Property ConstantLines As New ConstantLineCollection
        Public ReadOnly Property Title As New TextElement
    End Class

    Public MustInherit Class Diagram
        Inherits ChartElement
    End Class

    Public Class SimpleDiagram
        Inherits Diagram

        Public ReadOnly Property Margins As New RectangleIndents
    End Class

    Public Class XYDiagram
        Inherits Diagram

        Public ReadOnly Property Margins As New RectangleIndents
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public Property Rotated As Boolean
    End Class

    Public MustInherit Class SeriesLabelBase
        Inherits ChartElement

        Public Property TextPattern As String = ""
        Public Property Visible As Boolean = True
        Public Property Font As Font
        Public Property TextColor As Color
    End Class

    Public Class SideBySideBarSeriesLabel
        Inherits SeriesLabelBase

        Public Property Position As BarSeriesLabelPosition
        Public Property ShowForZeroValues As Boolean
    End Class

    Public Class PieSeriesLabel
        Inherits SeriesLabelBase
    End Class

    Public MustInherit Class SeriesViewBase
        Inherits ChartElement

        Public Property Color As Color
        Public Property ColorEach As Boolean
        Public ReadOnly Property FillStyle As New FillStyle

        Friend MustOverride ReadOnly Property ViewType As ViewType
        Friend MustOverride Function CreateDiagram() As Diagram
        Friend MustOverride Function CreateLabel() As SeriesLabelBase
    End Class

    Public Class BarSeriesView
        Inherits SeriesViewBase


        Friend Overrides ReadOnly Property ViewType As ViewType
            Get
                Return ViewType.Bar
            End Get
        End Property

        Friend Overrides Function CreateDiagram() As Diagram
            Return New XYDiagram
        End Function

        Friend Overrides Function CreateLabel() As SeriesLabelBase
            Return New SideBySideBarSeriesLabel
        End Function
    End Class

    Public Class SideBySideBarSeriesView
        Inherits BarSeriesView
    End Class

    Public Class PieSeriesView
        Inherits SeriesViewBase

        Public Property Rotation As Integer

        Friend Overrides ReadOnly Property ViewType As ViewType
            Get
                Return ViewType.Pie
            End Get
        End Property

        Friend Overrides Function CreateDiagram() As Diagram
            Return New SimpleDiagram
        End Function

        Friend Overrides Function CreateLabel() As SeriesLabelBase
            Return New PieSeriesLabel
        End Function
    End Class

    Public NotInheritable Class SeriesViewFactory
        ''' <summary>
        ''' Only Pie gets its own view in this stub. Line, Area, Point, Doughnut and the stacked bar
        ''' types all come back as SideBySideBarSeriesView and are drawn as bars. DevExpress returns
        ''' a matching view class for each type.
        ''' </summary>
        Public Shared Function CreateInstance(viewType As ViewType) As SeriesViewBase
            Select Case viewType
                Case ViewType.Pie
                    Return New PieSeriesView
                Case Else
                    Return New SideBySideBarSeriesView
            End Select
        End Function

        Public Shared Function GetViewType(view As SeriesViewBase) As ViewType
            Return view.ViewType
        End Function
    End Class

    Public Class SeriesPoint
        Inherits ChartElement

        Public Sub New()
        End Sub

        Public Sub New(argument As Object, values As Object())
            Me.Argument = Convert.ToString(argument)
            Me.Values = values.Select(Function(v) Convert.ToDouble(v)).ToArray()
        End Sub

        Public Sub New(argument As Object, ParamArray values As Double())
            Me.Argument = Convert.ToString(argument)
            Me.Values = values
        End Sub

        Public Property Argument As String = ""
        Public Property Values As Double() = New Double() {}
        Public Property Color As Color
        Public Property Tag As Object
    End Class

    Public Class SeriesPointCollection
        Inherits List(Of SeriesPoint)
    End Class

    ''' <summary>The settings a bound series takes from: data members, view and label.</summary>
    Public Class SeriesBase
        Inherits ChartElement

        Private mView As SeriesViewBase = New SideBySideBarSeriesView

        Public Property ArgumentDataMember As String = ""
        Public Property ColorDataMember As String = ""
        Public ReadOnly Property ValueDataMembers As New ValueDataMemberCollection
        Public Property ArgumentScaleType As ScaleType = ScaleType.Auto
        Public Property LabelsVisibility As DefaultBoolean = DefaultBoolean.Default
        Public Property Label As SeriesLabelBase = New SideBySideBarSeriesLabel
        Public Property LegendTextPattern As String = ""
        Public Property CrosshairLabelPattern As String = ""
        Public Property ShowInLegend As Boolean = True
        Public Property Visible As Boolean = True

        Public Property View As SeriesViewBase
            Get
                Return mView
            End Get
            Set(value As SeriesViewBase)
                mView = If(value, New SideBySideBarSeriesView)
            End Set
        End Property

        Public Sub ChangeView(viewType As ViewType)
            View = SeriesViewFactory.CreateInstance(viewType)
            Label = View.CreateLabel()
        End Sub
    End Class

    Public Class ValueDataMemberCollection
        Inherits List(Of String)
    End Class

    Public Class Series
        Inherits SeriesBase

        Public Sub New()
        End Sub

        Public Sub New(name As String, viewType As ViewType)
            Me.Name = name
            ChangeView(viewType)
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public ReadOnly Property Points As New SeriesPointCollection
    End Class

    Public Class SeriesCollection
        Inherits List(Of Series)
    End Class

    Public Class PaletteEntry
        Public Sub New(color As Color)
            Me.Color = color
        End Sub

        Public Sub New(color As Color, color2 As Color)
            Me.New(color)
            Me.Color2 = color2
        End Sub

        Public Property Color As Color
        Public Property Color2 As Color
    End Class

    Public Class Palette
        Inherits List(Of PaletteEntry)

        Public Sub New(name As String, scaleMode As PaletteScaleMode, entries As PaletteEntry())
            MyBase.New(entries)
            Me.Name = name
            Me.ScaleMode = scaleMode
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property ScaleMode As PaletteScaleMode
    End Class

    Public Class PaletteRepository
        Inherits Dictionary(Of String, Palette)
    End Class

    Public Class SeriesPointDrawOptions
        Public Property Color As Color
        Public ReadOnly Property FillStyle As New FillStyle
    End Class

    Public Class CustomDrawSeriesPointEventArgs
        Inherits EventArgs

        Public Sub New(series As Series, point As SeriesPoint, options As SeriesPointDrawOptions, labelText As String)
            Me.Series = series
            Me.SeriesPoint = point
            Me.SeriesDrawOptions = options
            Me.LabelText = labelText
            LegendText = series.Name
        End Sub

        Public ReadOnly Property Series As Series
        Public ReadOnly Property SeriesPoint As SeriesPoint
        Public ReadOnly Property SeriesDrawOptions As SeriesPointDrawOptions
        Public Property LabelText As String
        Public Property LegendText As String
    End Class

    Public Delegate Sub CustomDrawSeriesPointEventHandler(sender As Object, e As CustomDrawSeriesPointEventArgs)

    ''' <summary>
    ''' The data and drawing that ChartControl and the report chart share: the designer's series,
    ''' or one series per distinct SeriesDataMember value of the data source rows.
    ''' </summary>
    Public Class ChartModel
        Private ReadOnly mSeries As New SeriesCollection
        Private mDiagram As Diagram
        Private mDataSource As Object
        Private mSeriesDataMember As String = ""
        Private mUnbound As Boolean

        Public Property SeriesDataMember As String
            Get
                Return mSeriesDataMember
            End Get
            Set(value As String)
                mSeriesDataMember = value
                mUnbound = True
            End Set
        End Property
        Public ReadOnly Property SeriesTemplate As New SeriesBase
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property Titles As New ChartTitleCollection
        Public ReadOnly Property EmptyChartText As New TextElement
        Public ReadOnly Property PaletteRepository As New PaletteRepository
        Public Property PaletteName As String = ""

        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                mUnbound = True
            End Set
        End Property

        Public ReadOnly Property Series As SeriesCollection
            Get
                Bind()
                Return mSeries
            End Get
        End Property

        Friend Sub SetSeries(series As Series())
            mSeries.Clear()
            mSeries.AddRange(series)
        End Sub

        Public Property Diagram As Diagram
            Get
                Dim view As SeriesViewBase = If(mSeries.FirstOrDefault()?.View, SeriesTemplate.View)
                If mDiagram Is Nothing OrElse (TypeOf view Is PieSeriesView) <> (TypeOf mDiagram Is SimpleDiagram) Then mDiagram = view.CreateDiagram()
                Return mDiagram
            End Get
            Set(value As Diagram)
                mDiagram = value
            End Set
        End Property

        Private Shared Function Member(row As Object, name As String) As Object
            If name = "" Then Return Nothing
            Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(row).Find(name, True)
            Return If(prop Is Nothing, Nothing, prop.GetValue(row))
        End Function

        ''' <summary>Makes the series from the data source once after it (or the series member) was set.</summary>
        Private Sub Bind()
            If Not mUnbound OrElse mDataSource Is Nothing OrElse SeriesDataMember = "" Then Return
            mUnbound = False
            mSeries.Clear()
            For Each row As Object In If(TryCast(ListBindingHelper.GetList(mDataSource), IEnumerable), New Object() {})
                Dim name As String = Convert.ToString(Member(row, SeriesDataMember))
                Dim s As Series = mSeries.FirstOrDefault(Function(x) x.Name = name)
                If s Is Nothing Then
                    s = New Series With {.Name = name, .View = SeriesViewFactory.CreateInstance(SeriesTemplate.View.ViewType), .LabelsVisibility = SeriesTemplate.LabelsVisibility}
                    mSeries.Add(s)
                End If
                Dim point As New SeriesPoint(Member(row, SeriesTemplate.ArgumentDataMember),
                                             SeriesTemplate.ValueDataMembers.Select(Function(m) Convert.ToDouble(If(Member(row, m), 0))).ToArray()) With {.Tag = row}
                Dim color As Object = Member(row, SeriesTemplate.ColorDataMember)
                If TypeOf color Is Color Then point.Color = DirectCast(color, Color)
                s.Points.Add(point)
            Next
        End Sub

        ''' <summary>Draws the points as bars (or pie slices), asking CustomDrawSeriesPoint for each.</summary>
        Public Sub Draw(g As Graphics, bounds As Rectangle, sender As Object, customDraw As CustomDrawSeriesPointEventHandler)
            ' This draws only bars or a pie. Titles, the legend, axes, grid lines, constant lines
            ' and labels are never drawn here, although DevExpress renders them. All visible
            ' series are merged into one sequence of points, so two series become one row of bars
            ' or one shared pie. DevExpress instead draws a separate pie per series and groups
            ' bars side by side by argument.
            Dim points As List(Of KeyValuePair(Of Series, SeriesPoint)) = Series.Where(Function(s) s.Visible).SelectMany(Function(s) s.Points.Select(Function(p) New KeyValuePair(Of Series, SeriesPoint)(s, p))).ToList()
            If points.Count = 0 Then
                TextRenderer.DrawText(g, EmptyChartText.Text, EmptyChartText.Font, bounds, SystemColors.GrayText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                Return
            End If
            Dim total As Double = points.Sum(Function(p) Math.Abs(p.Value.Values.FirstOrDefault()))
            Dim max As Double = Math.Max(points.Max(Function(p) p.Value.Values.FirstOrDefault()), 1)
            Dim range As WholeRange = TryCast(mDiagram, XYDiagram)?.AxisY.WholeRange
            If range IsNot Nothing AndAlso Not range.Auto Then max = Convert.ToDouble(range.MaxValue)
            ' The first point's series alone decides between bars and pie, and only its Rotation
            ' is used. Points of later series with another view are drawn the same way.
            Dim pie As Boolean = TypeOf points(0).Key.View Is PieSeriesView
            Dim angle As Single = If(pie, CType(points(0).Key.View, PieSeriesView).Rotation, 0)
            Dim width As Single = bounds.Width / CSng(points.Count)
            For i As Integer = 0 To points.Count - 1
                Dim s As Series = points(i).Key
                Dim p As SeriesPoint = points(i).Value
                Dim value As Double = p.Values.FirstOrDefault()
                ' When a point has no color of its own, it takes the next palette color by its
                ' position across all series. This happens whether or not ColorEach is set. In
                ' DevExpress, without ColorEach all points of a series share one color.
                Dim options As New SeriesPointDrawOptions With {.Color = If(p.Color.IsEmpty, ColorFor(i), p.Color)}
                Dim e As New CustomDrawSeriesPointEventArgs(s, p, options, value.ToString())
                ' After the handler returns, only options.Color is used. Changes a handler makes
                ' to LabelText, LegendText or SeriesDrawOptions.FillStyle have no visible effect
                ' in this stub, since no labels or legend are drawn and fills are always solid.
                customDraw?.Invoke(sender, e)
                Using brush As New SolidBrush(options.Color)
                    If pie Then
                        Dim sweep As Single = If(total = 0, 0, CSng(360 * Math.Abs(value) / total))
                        Dim size As Integer = Math.Max(Math.Min(bounds.Width, bounds.Height) - 4, 1)
                        g.FillPie(brush, bounds.X + (bounds.Width - size) \ 2, bounds.Y + (bounds.Height - size) \ 2, size, size, angle, sweep)
                        angle += sweep
                    Else
                        Dim h As Single = CSng(Math.Max(value, 0) / max * (bounds.Height - 2))
                        g.FillRectangle(brush, bounds.X + i * width + width * 0.1F, bounds.Bottom - h, width * 0.8F, h)
                    End If
                End Using
            Next
        End Sub

        Private Function ColorFor(index As Integer) As Color
            Dim palette As Palette = Nothing
            If PaletteRepository.TryGetValue(PaletteName, palette) AndAlso palette.Count > 0 Then Return palette(index Mod palette.Count).Color
            Dim colors As Color() = {Color.SteelBlue, Color.Orange, Color.SeaGreen, Color.IndianRed, Color.SlateGray, Color.Goldenrod}
            Return colors(index Mod colors.Length)
        End Function
    End Class

    ''' <summary>A control that draws its chart model.</summary>
    Public Class ChartControl
        Inherits Control
        Implements ISupportInitialize

        Public Event CustomDrawSeriesPoint As CustomDrawSeriesPointEventHandler

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
        End Sub

        Friend ReadOnly Property Model As New ChartModel
        Public Property AppearanceNameSerializable As String
        Public Property CrosshairEnabled As DefaultBoolean
        Public Property ToolTipEnabled As DefaultBoolean
        Public ReadOnly Property BorderOptions As New BorderOptions

        Public Property DataSource As Object
            Get
                Return Model.DataSource
            End Get
            Set(value As Object)
                Model.DataSource = value
                Invalidate()
            End Set
        End Property

        Public Property SeriesDataMember As String
            Get
                Return Model.SeriesDataMember
            End Get
            Set(value As String)
                Model.SeriesDataMember = value
            End Set
        End Property

        Public ReadOnly Property SeriesTemplate As SeriesBase
            Get
                Return Model.SeriesTemplate
            End Get
        End Property

        Public ReadOnly Property Series As SeriesCollection
            Get
                Return Model.Series
            End Get
        End Property

        Public Property SeriesSerializable As Series()
            Get
                Return Model.Series.ToArray()
            End Get
            Set(value As Series())
                Model.SetSeries(value)
            End Set
        End Property

        Public Property Diagram As Diagram
            Get
                Return Model.Diagram
            End Get
            Set(value As Diagram)
                Model.Diagram = value
            End Set
        End Property

        Public ReadOnly Property Legend As Legend
            Get
                Return Model.Legend
            End Get
        End Property

        Public ReadOnly Property Titles As ChartTitleCollection
            Get
                Return Model.Titles
            End Get
        End Property

        Public ReadOnly Property EmptyChartText As TextElement
            Get
                Return Model.EmptyChartText
            End Get
        End Property

        Public ReadOnly Property PaletteRepository As PaletteRepository
            Get
                Return Model.PaletteRepository
            End Get
        End Property

        Public Property PaletteName As String
            Get
                Return Model.PaletteName
            End Get
            Set(value As String)
                Model.PaletteName = value
            End Set
        End Property

        ''' <summary>
        ''' RefreshData only repaints in this stub. Binding runs again only after DataSource or
        ''' SeriesDataMember is assigned, so rows added to or changed in the same source later are
        ''' not picked up. DevExpress reloads the data from the source here.
        ''' </summary>
        Public Sub RefreshData()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Model.Draw(e.Graphics, ClientRectangle, Me, Sub(s, args) RaiseEvent CustomDrawSeriesPoint(s, args))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
