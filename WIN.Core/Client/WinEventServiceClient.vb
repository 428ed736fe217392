Imports System.Threading
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.Data
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace Client

    ''' <summary>
    ''' Receives the events that the WIN service queues for it (one ServiceMessage line each) and
    ''' calls the subscribers of each on its own thread.
    ''' </summary>
    Public Class WinEventServiceClient
        Inherits ServiceClientBase

        Private ReadOnly mSubscribers As New List(Of ServiceEvent)
        Private mClosed As Boolean

        ''' <summary>Connects to the server and port that the connect file names.</summary>
        Public Sub New(language As String, handler As IServiceExceptionHandler)
            MyBase.New(language, ServiceConnectInfo.FromConfiguration(), handler)
            Connect("Listen")
            Call New Thread(AddressOf Receive) With {.IsBackground = True, .Name = "WinEventServiceClient"}.Start()
        End Sub

        Public Sub Subscribe(evt As ServiceEvent)
            SyncLock mSubscribers
                mSubscribers.Add(evt)
            End SyncLock
        End Sub

        ''' <summary>Removes the subscription that equals evt (the same class and delegate).</summary>
        Public Sub Unsubscribe(evt As ServiceEvent)
            SyncLock mSubscribers
                mSubscribers.Remove(evt)
            End SyncLock
        End Sub

        Public Overrides Sub Close()
            mClosed = True
            MyBase.Close()
        End Sub

        ''' <summary>After a lost connection the handler decides whether to reconnect; the subscribers then get a ReconnectEvent.</summary>
        Private Sub Receive()
            Try
                Do Until mClosed
                    Try
                        Raise(JsonConvert.DeserializeObject(Of ServiceMessage)(ReadLine()))
                    Catch ex As Exception When IsConnectionError(ex)
                        ' Mono reports a thread aborted in the read (the program or its test host ending) as a broken connection.
                        If mClosed OrElse Thread.CurrentThread.ThreadState.HasFlag(ThreadState.AbortRequested) Then Return
                        HandleConnectionError(ex, 1, False)
                        Connect("Listen")
                        mHandler?.ReconnectEvent(True)
                        Raise(New ServiceMessage With {.Method = GetType(ReconnectEvent).Name, .Args = New JArray})
                    End Try
                Loop
            Catch ex As ConnectException
                Log.Error(ex.Message)
            End Try
        End Sub

        Private Sub Raise(message As ServiceMessage)
            Dim targets As ServiceEvent()
            SyncLock mSubscribers
                targets = mSubscribers.Where(Function(s) s.GetType().Name = message.Method).ToArray()
            End SyncLock
            For Each target As ServiceEvent In targets
                Try
                    target.Raise(message.Args)
                Catch ex As Exception
                    ' The receiving thread must survive a subscriber's error.
                    Log.Error(Translation.ParamReplace("Fehler im Ereignis %1: %2", message.Method, If(ex.InnerException, ex).Message))
                End Try
            Next
        End Sub

    End Class

End Namespace
