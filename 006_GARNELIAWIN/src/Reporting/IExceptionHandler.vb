' Wraps a delegate as an IExceptionHandler, and the factory lets callers obtain one without naming
' the concrete class.
Namespace Reporting

    Friend NotInheritable Class DefaultExceptionHandlers

        Public Shared Function CreateExceptionHandler(handlingAction As Action(Of Object, Exception)) As IExceptionHandler
            Return New GenericExceptionHandler(handlingAction)
        End Function

    End Class

    Friend Class GenericExceptionHandler
        Implements IExceptionHandler

        Private ReadOnly mHandlingAction As Action(Of Object, Exception)

        Sub New(handler As Action(Of Object, Exception))
            Me.mHandlingAction = handler
        End Sub


        Public Sub HandleException(sender As Object, thrownException As Exception) Implements IExceptionHandler.HandleException
            ' A Nothing action makes this a no-op, so the exception is silently dropped.
            Me.mHandlingAction?.Invoke(sender, thrownException)
        End Sub

    End Class

End Namespace
