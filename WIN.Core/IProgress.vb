''' <summary>Receives the progress of a long operation; setting cancel asks it to stop.</summary>
Public Interface IProgress
    Sub Progress(pos As Long, count As Long, tag As Object, info As String, ByRef cancel As Boolean)
End Interface
