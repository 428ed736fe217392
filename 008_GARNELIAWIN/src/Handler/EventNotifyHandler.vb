Imports System.Collections.Concurrent
Imports System.Threading
Imports GARNELIA.WIN.Cache
Imports GARNELIA.WIN.Client.Events

Namespace Handler

    ''' <summary>
    ''' Applies the slave events that AppContext posts to the task cache, one after the other on a
    ''' thread of its own, and then runs the due tasks. Without events it checks the due tasks every
    ''' second, so that tier durations run out.
    ''' </summary>
    Public NotInheritable Class EventNotifyHandler

        Private Const CHECK_INTERVAL As Integer = 1000

        Private Shared mQueue As BlockingCollection(Of DTO.EventNotifyInfo)
        Private Shared mThread As Thread

        Private Sub New()
        End Sub

        Public Shared Sub StartEventNotifyProcessing()
            If mThread IsNot Nothing Then Return
            mQueue = New BlockingCollection(Of DTO.EventNotifyInfo)
            mThread = New Thread(AddressOf Process) With {.IsBackground = True, .Name = "EventNotifyHandler"}
            mThread.Start()
        End Sub

        ''' <summary>Processes the events already posted, then ends the thread.</summary>
        Public Shared Sub StopEventNotifyProcessing()
            If mThread Is Nothing Then Return
            mQueue.CompleteAdding()
            mThread.Join()
            mThread = Nothing
        End Sub

        ''' <summary>An event posted while processing is stopped is dropped.</summary>
        Public Shared Sub ReceiveEventNotifyInfo(info As DTO.EventNotifyInfo)
            Dim queue As BlockingCollection(Of DTO.EventNotifyInfo) = mQueue
            If queue IsNot Nothing AndAlso Not queue.IsAddingCompleted Then queue.Add(info)
        End Sub

        Private Shared Sub Process()
            Dim queue As BlockingCollection(Of DTO.EventNotifyInfo) = mQueue
            Dim info As DTO.EventNotifyInfo = Nothing
            Do Until queue.IsCompleted
                Try
                    If queue.TryTake(info, CHECK_INTERVAL) Then
                        If info.EventID = EventId.NewSlaveDetected Then TaskInfoItemCache.AddNewSlave(info.SlaveState)
                        TaskInfoItemCache.UpdateTaskSlaveRuntimeInfos(info)
                    End If
                    TaskHandler.ExecuteDueTasks()
                Catch ex As Exception
                    Log.Error(Translate._P("Fehler bei der Verarbeitung eines Ereignisses: %1", ex.Message))
                End Try
            Loop
        End Sub

    End Class

End Namespace
