Namespace Reporting
''' <summary>
''' Band events run from resource scripts named by string, not here.
''' </summary>
Public Class SlaveRuntimeFaultConditionReport
End Class
End Namespace
