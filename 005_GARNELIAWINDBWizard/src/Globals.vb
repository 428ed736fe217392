''' <summary>Constants and helpers that the wizard's forms share.</summary>
Module Globals

    Public ReadOnly gsCRLF As String = vbCrLf

    ''' <summary>The last count lines of the file; none where it does not exist.</summary>
    Public Function GetLastLogLines(file As String, count As Integer) As List(Of String)
        If Not IO.File.Exists(file) Then Return New List(Of String)
        Dim lines As String() = IO.File.ReadAllLines(file)
        Return lines.Skip(Math.Max(0, lines.Length - count)).ToList()
    End Function

End Module

''' <summary>The pictures of the progress page's steps.</summary>
Friend NotInheritable Class ImageCache
    Public Shared ReadOnly Property ProgressIconCheckSystem As Image = My.Resources.scan
    Public Shared ReadOnly Property ProgressIconConfigureDatabase As Image = My.Resources.Database64x64
    Public Shared ReadOnly Property ProgressIconConfigureService As Image = My.Resources.DatabaseService64x64
End Class
