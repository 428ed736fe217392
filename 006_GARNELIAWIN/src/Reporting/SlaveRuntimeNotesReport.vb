Namespace Reporting
''' <summary>
''' Band print handlers run as report scripts loaded from resources, not here.
''' </summary>
Public Class SlaveRuntimeNotesReport

End Class
End Namespace
