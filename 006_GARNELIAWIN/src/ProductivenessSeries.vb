' Builds one chart series entry from a percentage and picks how it is filled. NaN becomes 0. A
' blinking entry gets a wide diagonal hatch, turned the opposite way from a ForwardDiagonal style
' that UtilOld.GetHatchStyleFromColor gives for the color. Otherwise, only-productivity mode gives
' a Percent90 hatch.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class ProductivenessSeries
  Property Argument As Integer
  Property Value As Double
  Property [Color] As Color
  Property HatchColor As Color
  Property HatchStyle As HatchStyle
  Property IsHatched As Boolean = False
  Property Name As String

  Public Shared Function Create(name As String, argument As Integer, activeTime As Integer, percentage As Double, color As Color, blink As Boolean, onlyProductivity As Boolean) As ProductivenessSeries
    Dim newData As New ProductivenessSeries
    Dim value = percentage
    If (Double.IsNaN(value)) Then value = 0
    newData.Name = name
    newData.Argument = argument
    newData.Value = value
    If (blink) Then
      newData.IsHatched = True
      If (UtilOld.GetHatchStyleFromColor(color) = HatchStyle.ForwardDiagonal) Then
        newData.HatchStyle = HatchStyle.WideDownwardDiagonal
      Else
        newData.HatchStyle = HatchStyle.WideUpwardDiagonal
      End If
    Else
      If (onlyProductivity) Then
        newData.IsHatched = True
        newData.HatchStyle = HatchStyle.Percent90
      End If
    End If
    ' The hatch color defaults to a very light tint of the base color, whichever branch ran above.
    newData.HatchColor = ControlPaint.LightLight(color)
    newData.Color = color
    ' In only-productivity mode IsHatched is already True from either branch above. Argument 4
    ' then replaces the hatch with a white BackwardDiagonal.
    If (onlyProductivity) Then
      If (argument = 4) Then
        newData.Color = color
        newData.HatchColor = Color.White
        newData.HatchStyle = HatchStyle.BackwardDiagonal
      End If
    End If
    Return newData
  End Function

End Class
