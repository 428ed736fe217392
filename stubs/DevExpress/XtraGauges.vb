' Stand-in for DevExpress.XtraGauges: the gauges and scales keep their settings and values; they are
' not drawn.
Imports System.ComponentModel
Imports System.Drawing
Imports DevExpress.XtraGauges.Core.Base
Imports DevExpress.XtraGauges.Core.Drawing
Imports DevExpress.XtraGauges.Core.Model

Namespace DevExpress.XtraGauges.Core.Base

    Public Structure PointF2D
        Public Sub New(x As Single, y As Single)
            Me.X = x
            Me.Y = y
        End Sub

        Public Property X As Single
        Public Property Y As Single
    End Structure

    Public Structure FactorF2D
        Public Sub New(xFactor As Single, yFactor As Single)
            Me.XFactor = xFactor
            Me.YFactor = yFactor
        End Sub

        Public Property XFactor As Single
        Public Property YFactor As Single
    End Structure

    Public Class GaugeComponent
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String = ""
        Public Property ZOrder As Integer

        ''' <summary>
        ''' BeginInit and EndInit do nothing in this stub, so every setting takes effect as soon as
        ''' it is assigned; no change is held back until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Core.Drawing

    ''' <summary>A brush given as its designer text ("Color:White").</summary>
    Public Class BrushObject
        Public Sub New(definition As String)
            Me.Definition = definition
        End Sub

        Public ReadOnly Property Definition As String
    End Class

    Public Class SolidBrushObject
        Inherits BrushObject

        Public Sub New(definition As String)
            MyBase.New(definition)
        End Sub
    End Class

    Public Class LinearGradientBrushObject
        Inherits BrushObject

        Public Sub New(definition As String)
            MyBase.New(definition)
        End Sub
    End Class

    Public Class StyleShader
        Public Sub New(definition As String)
            Me.Definition = definition
        End Sub

        Public ReadOnly Property Definition As String
    End Class

    Public Class BaseShapeAppearance
        Public Property BorderBrush As BrushObject
        Public Property ContentBrush As BrushObject
        Public Property BorderWidth As Single
    End Class

    Public Class BaseScaleAppearance
        Public Property Brush As BrushObject
        Public Property Width As Single
    End Class

    Public Class BaseTextAppearance
        Public Property Font As Font
        Public Property TextBrush As BrushObject
    End Class

    Public Class RangeAppearance
        Inherits BaseShapeAppearance
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Core.Model

    Public Enum TickmarkShapeType
        [Default]
        CustomShape0
        CustomShape1
        LargeSliderR2
        MediumSliderR2
    End Enum

    Public Enum LabelOrientation
        [Default]
        LeftToRight
        BottomToTop
        TopToBottom
        Radial
        Tangent
    End Enum

    Public Enum BackgroundLayerShapeType
        [Default]
        CustomShape2
        CustomSlider1
    End Enum

    Public Enum LevelShapeSetType
        [Default]
        CustomSlider1
    End Enum

    Public Enum NeedleShapeType
        [Default]
        CustomNeedleShape5
    End Enum

    Public Enum SpindleCapShapeType
        [Default]
        Style2
    End Enum

    Public Class MajorTickmark
        Public Property FormatString As String = "{0}"
        Public Property ShapeScale As FactorF2D
        Public Property ShapeType As TickmarkShapeType
        Public Property ShapeOffset As Single
        Public Property TextOffset As Single
        Public Property TextOrientation As LabelOrientation
    End Class

    Public Class MinorTickmark
        Public Property ShapeScale As FactorF2D
        Public Property ShapeType As TickmarkShapeType
        Public Property ShapeOffset As Single
    End Class

    Public Interface IRange
        Property Name As String
    End Interface

    Public Class ArcScaleRange
        Implements IRange

        Public Property Name As String = "" Implements IRange.Name
        Public Property EndValue As Single
        Public Property ShapeOffset As Single
        Public ReadOnly Property AppearanceRange As New RangeAppearance
    End Class

    Public Class RangeCollection
        Inherits List(Of IRange)
    End Class

    ''' <summary>A scale's range and value, and the settings of its marks.</summary>
    Public Class ScaleComponentBase
        Inherits GaugeComponent

        Public Property MinValue As Single
        Public Property MaxValue As Single = 100
        Public Property Value As Single
        Public Property MajorTickCount As Integer = 11
        Public Property MinorTickCount As Integer = 4
        Public ReadOnly Property MajorTickmark As New MajorTickmark
        Public ReadOnly Property MinorTickmark As New MinorTickmark
        Public ReadOnly Property AppearanceMajorTickmark As New BaseShapeAppearance
        Public ReadOnly Property AppearanceMinorTickmark As New BaseShapeAppearance
        Public ReadOnly Property AppearanceTickmarkText As New BaseTextAppearance
        Public ReadOnly Property AppearanceScale As New BaseScaleAppearance
        Public ReadOnly Property Ranges As New RangeCollection
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Win.Gauges.Circular

    Public Class ArcScaleComponent
        Inherits ScaleComponentBase

        Public Property Center As PointF2D
        Public Property StartAngle As Single
        Public Property EndAngle As Single
        Public Property RadiusX As Single
        Public Property RadiusY As Single
    End Class

    Public Class ArcScaleBackgroundLayerComponent
        Inherits GaugeComponent

        Public Property ArcScale As ArcScaleComponent
        Public Property ScaleCenterPos As PointF2D
        Public Property Shader As StyleShader
        Public Property ShapeType As BackgroundLayerShapeType
    End Class

    Public Class ArcScaleNeedleComponent
        Inherits GaugeComponent

        Public Property ArcScale As ArcScaleComponent
        Public Property EndOffset As Single
        Public Property ShapeType As NeedleShapeType
    End Class

    Public Class ArcScaleSpindleCapComponent
        Inherits GaugeComponent

        Public Property ArcScale As ArcScaleComponent
        Public Property ShapeType As SpindleCapShapeType
        Public Property Size As SizeF
    End Class

    Public Class CircularGauge
        Inherits GaugeComponent

        Public Property Bounds As Rectangle
        Public Property ProportionalStretch As Boolean = True
        Public ReadOnly Property BackgroundLayers As New List(Of ArcScaleBackgroundLayerComponent)
        Public ReadOnly Property Needles As New List(Of ArcScaleNeedleComponent)
        Public ReadOnly Property Scales As New List(Of ArcScaleComponent)
        Public ReadOnly Property SpindleCaps As New List(Of ArcScaleSpindleCapComponent)
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Win.Gauges.Linear

    Public Class LinearScaleComponent
        Inherits ScaleComponentBase

        Public Property StartPoint As PointF2D
        Public Property EndPoint As PointF2D
    End Class

    Public Class LinearScaleBackgroundLayerComponent
        Inherits GaugeComponent

        Public Property LinearScale As LinearScaleComponent
        Public Property ScaleStartPos As PointF2D
        Public Property ScaleEndPos As PointF2D
        Public Property ShapeType As BackgroundLayerShapeType
    End Class

    Public Class LinearScaleLevelComponent
        Inherits GaugeComponent

        Public Property LinearScale As LinearScaleComponent
        Public Property ShapeType As LevelShapeSetType
    End Class

End Namespace
