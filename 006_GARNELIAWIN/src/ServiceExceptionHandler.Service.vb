Namespace Service
    ''' <summary>
    ''' 008's service exception handler (linked into this project) under the name 006's callers use.
    ''' </summary>
    Public Class ServiceExceptionHandler
        Inherits GARNELIA.WIN.ServiceExceptionHandler

        Public Sub New(serverDisplayName As String)
            MyBase.New(serverDisplayName)
        End Sub
    End Class
End Namespace
