Namespace Data

    ''' <summary>
    ''' Decides what happens when a connection to the database or a service fails: the handler may
    ''' set retry to True to try again.
    ''' </summary>
    Public Interface IServiceExceptionHandler
        Property ServerDisplayName As String
        Sub ConnectException(ex As Exception, retryCount As Integer, ByRef retry As Boolean)
        Sub ServiceException(ex As Exception, retryCount As Integer, ByRef retry As Boolean)
        Sub ReconnectEvent(reconnected As Boolean)
    End Interface

    ''' <summary>The database (or service) cannot be reached.</summary>
    Public Class ConnectException
        Inherits Exception

        Public Sub New(message As String, innerException As Exception)
            MyBase.New(message, innerException)
        End Sub
    End Class

End Namespace
