' Plain data holder for a marker template's name, text, color, display order and nullable id.
Namespace DB.DTO
Public Class MarkerTemplateProperties
    Public Property Id As Integer?
    Public Property Name As String
    Public Property Text As String
    Public Property Color As System.Drawing.Color
    Public Property DisplayOrder As Integer
End Class
End Namespace
