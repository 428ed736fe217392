' Shows a modal ServiceExceptionForm whenever a connect or service call fails, and reports back
' through the ByRef retry flag whether the user chose Retry. A shared counter, guarded by
' LockObject, tracks how many such dialogs are open across all instances, so
' ReconnectDialogVisible can be polled from anywhere.
Imports GARNELIA.WIN.Data

Public Class ServiceExceptionHandler
  Implements IServiceExceptionHandler

  ''' <summary>
  ''' Shared by every instance; it counts open dialogs, not handlers, so two failures shown at the
  ''' same time give 2.
  ''' </summary>
  Private Shared ReconnectDialogVisibleCounter As Integer = 0
  Private Shared LockObject As New Object

  Public Property ServerDisplayName As String Implements IServiceExceptionHandler.ServerDisplayName

  Public Sub New(serverDisplayName As String)
    Me.ServerDisplayName = serverDisplayName
  End Sub

  Public Sub ConnectException(ex As Exception, retryCount As Integer, ByRef retry As Boolean) Implements IServiceExceptionHandler.ConnectException
    HandleException(ex, retryCount, retry)
  End Sub

  Public Sub ServiceException(ex As Exception, retryCount As Integer, ByRef retry As Boolean) Implements IServiceExceptionHandler.ServiceException
    HandleException(ex, retryCount, retry)
  End Sub

  ''' <summary>
  ''' retry is only ever set to True, so any other dialog result leaves the caller's value
  ''' unchanged. The Finally block undoes the increment even if the form throws, and the clamp keeps
  ''' the count from dropping below zero.
  ''' </summary>
  Private Sub HandleException(ex As Exception, retryCount As Integer, ByRef retry As Boolean)
    Try
      SyncLock LockObject
        ReconnectDialogVisibleCounter += 1
      End SyncLock

      Using exceptionForm As New ServiceExceptionForm(ServerDisplayName, ex, retryCount)
        Dim result = exceptionForm.ShowDialog()
        If result = DialogResult.Retry Then
          retry = True
        End If
      End Using
    Finally
      SyncLock LockObject
        ReconnectDialogVisibleCounter -= 1
        If ReconnectDialogVisibleCounter < 0 Then ReconnectDialogVisibleCounter = 0
      End SyncLock
    End Try
  End Sub

  Public Shared ReadOnly Property ReconnectDialogVisible As Boolean
    Get
      SyncLock LockObject
        Return ReconnectDialogVisibleCounter > 0
      End SyncLock
    End Get
  End Property

  Public Sub ReconnectEvent(reconnected As Boolean) Implements IServiceExceptionHandler.ReconnectEvent
    Log.Info(Translate._P("Verbindung zum %1 wurde wiederhergestellt (reconnect=%2)", ServerDisplayName, reconnected))
  End Sub
End Class
