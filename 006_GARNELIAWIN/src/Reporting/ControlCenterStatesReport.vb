Namespace Reporting
Partial Public Class ControlCenterStatesReport
End Class

End Namespace
