Namespace Reporting
''' <summary>
''' Layout, styles, scripts and data binding live in the designer partial.
''' </summary>
Public Class OrderJobCustomReport

End Class
End Namespace
