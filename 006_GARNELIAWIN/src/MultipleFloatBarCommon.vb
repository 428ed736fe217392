''' <summary>
''' Plain property containers: drawing options, integer layout values, a hit-test result and scroll
''' bar settings. Only the hit-test result has logic, a constructor that records the point and area.
''' </summary>
Public Class MultipleFloatBarDrawOptions
  Public Property GraphicsSize As Size
  ''' <summary>
  ''' Unless a caller changes them, the border is off and the title is on; GraphicsSize starts as an
  ''' empty Size.
  ''' </summary>
  Public Property DrawBorder As Boolean = False
  Public Property DrawTitle As Boolean = True
End Class
Public Class MultipleFloatBarDrawPositions
  Public Property GraphicsSize As Size
  Public Property NeedRecalcFlag As Boolean
  Public Property DiagramTop As Integer
  Public Property DiagramBottom As Integer
  Public Property DiagramLeft As Integer
  Public Property DiagramRight As Integer
  Public Property FloatBarLeft As Integer
  Public Property FloatBarRight As Integer
  Public Property FloatBarTop As Integer
  Public Property FloatBarBottom As Integer
  Public Property BarLineHeight As Integer
  Public Property LineWidth1Pt As Integer
  Public Property BorderLeft As Integer
  Public Property BorderRight As Integer
  Public Property BorderTop As Integer
  Public Property BorderBottom As Integer
  Public Property TitleHeight As Integer
  Public Property MinLineHeight As Integer
End Class
Public Class MultipleFloatBarHitTestResult
  Public Property x As Integer
  Public Property y As Integer
  Public Property HitTime As Date
  Public Property HitArea As MultipleFloatBarHitTestAreaEnum
  Public Property MultipleHits As Boolean
  ''' <summary>
  ''' Nullable, so a result can carry no tooltip position; it stays Nothing until assigned.
  ''' </summary>
  Public Property ToolTipPoint As Point?
  Public Property ToolTipTitle As String
  Public Property ToolTipText As String
  Public Property SlaveId As Integer
  ''' <summary>
  ''' The other properties keep their type defaults (False, Nothing, zero, default Date) until
  ''' assigned.
  ''' </summary>
  Public Sub New(ByVal x As Integer, ByVal y As Integer, hitArea As MultipleFloatBarHitTestAreaEnum)
    ' Me is required because VB is case-insensitive, so the parameters x and y hide the properties
    ' of the same name.
    Me.x = x
    Me.y = y
    Me.HitArea = hitArea
  End Sub
End Class

Public Class MultipleFloatBarScrollInfo
  Public Property Visible As Boolean
  Public Property LargeChange As Integer
  Public Property Maximum As Integer
  Public Property Value As Integer
End Class
