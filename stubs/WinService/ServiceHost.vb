' Stand-in for the WIN service and the devices (masters, slaves) behind it: answers the calls of
' the project's WinServiceClient from the database and simulated slaves, and queues the events for
' the WinEventServiceClients.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.DTO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>A slave as its device reports it: lamp states and counter.</summary>
Public Class SimulatedDevice
    Public Tiers As SlaveTierState() = {SlaveTierState.Off, SlaveTierState.Off, SlaveTierState.Off, SlaveTierState.Off}
    Public Counter As Decimal
    ''' <summary>Signals counted since the last FlushCounter.</summary>
    Public Pending As Integer
    ''' <summary>The states queued for the tiers of a WIN slave control, Unknown where none is.</summary>
    Public Targets As SlaveControlTierState() = {SlaveControlTierState.Unknown, SlaveControlTierState.Unknown, SlaveControlTierState.Unknown, SlaveControlTierState.Unknown}
End Class

''' <summary>
''' Listens on 127.0.0.1; each connection is a session of calls (one JSON line each, answered by
''' the public method of WinService with that name) or, after "Listen", an event client.
''' </summary>
Public Class ServiceHost

    Public Const COMMANDS As String = "Befehle: state <slaveId> <t1> <t2> <t3> <t4> (0 aus, 1 an, 2 blinkt) | count <slaveId> [<n>] | slave;... rule;... order;... wie in der Seed-Datei | connect master|slave <macid> <typ> [<fw>] | disconnect <macid> | quit"

    Private ReadOnly mDatabase As String
    Private ReadOnly mSeedFile As String
    Private ReadOnly mDataFolder As String
    Private mListener As TcpListener
    Private ReadOnly mClients As New List(Of TcpClient)
    Private ReadOnly mEventQueues As New List(Of BlockingCollection(Of String))
    Friend ReadOnly SyncRoot As New Object
    Friend ReadOnly Devices As New Dictionary(Of Short, SimulatedDevice)
    ''' <summary>The shift active on each slave at the last look.</summary>
    Friend ReadOnly ActiveShifts As New Dictionary(Of Short, Integer?)
    ''' <summary>The slaves plugged in by USB (the connector's GetConnectedSlaves).</summary>
    Friend ReadOnly ConnectedSlaves As New List(Of GARNELIA.WIN.USB.SlaveConfig)
    Friend DB As SqlDatabase
    ''' <summary>The control rules' last results (rule id).</summary>
    Friend ReadOnly RuleResults As New Dictionary(Of Integer, SlaveTierState)
    ''' <summary>Keeps the slaves' current state spans ending at the present moment.</summary>
    Private mSpanTimer As Timer

    ''' <summary>The database lives in dataFolder\SqlServer; a new one gets the schema and the seed file's lines.</summary>
    Public Sub New(dataFolder As String, database As String, seedFile As String)
        mDataFolder = dataFolder
        mDatabase = database
        mSeedFile = seedFile
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return DirectCast(mListener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>Port 0 takes a free port.</summary>
    Public Sub Start(port As Integer)
        SqlServer.Server.DataFolder = Path.Combine(mDataFolder, "SqlServer")
        Dim create As Boolean = Not File.Exists(SqlServer.Server.GetDatabasePath(mDatabase))
        If create Then SqlDatabase.CreateDatabase("localhost", mDatabase)
        DB = New SqlDatabase(Nothing)
        DB.Open("localhost", mDatabase, "", "")
        For Each row As DataRow In DB.GetDataTable("SELECT [id] FROM [slaveDevice]").Rows
            Devices(CShort(row("id"))) = New SimulatedDevice
        Next
        If create AndAlso File.Exists(mSeedFile) Then
            For Each line As String In File.ReadAllLines(mSeedFile)
                Command(line)
            Next
        End If
        mListener = New TcpListener(IPAddress.Loopback, port)
        mListener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        mListener.Start()
        Call New Thread(AddressOf Accept) With {.IsBackground = True}.Start()
        mSpanTimer = StartTimer(Sub()
                                    SyncLock SyncRoot
                                        DB.Execute("UPDATE [slaveData] SET [datEnd]=? WHERE [id] IN (SELECT [slaveDataId] FROM [currentSlaveState])", DateTime.Now)
                                        Call New WinService(Me).QueueShiftChanges()
                                    End SyncLock
                                End Sub, 0, 10000)
    End Sub

    ''' <summary>A timer whose errors are written to the console: an error on the timer's thread would end the process.</summary>
    Friend Shared Function StartTimer(action As Action, dueTime As Integer, period As Integer) As Timer
        Return New Timer(Sub()
                             Try
                                 action()
                             Catch ex As Exception
                                 Console.WriteLine("Fehler im Zeitgeber: {0}", ex.Message)
                             End Try
                         End Sub, Nothing, dueTime, period)
    End Function

    Public Sub [Stop]()
        mSpanTimer.Dispose()
        mListener.Stop()
        SyncLock mClients
            mClients.ForEach(Sub(c) c.Close())
        End SyncLock
        SyncLock mEventQueues
            mEventQueues.ForEach(Sub(q) q.CompleteAdding())
        End SyncLock
        SyncLock SyncRoot
            DB.Close()
        End SyncLock
    End Sub

    ''' <summary>A console line: a device's lamp states or counter signals, or a line of the seed file.</summary>
    Public Sub Command(line As String)
        SyncLock SyncRoot
            Call New WinService(Me).Command(line)
        End SyncLock
    End Sub

    ''' <summary>Queues the event (named like its class in GARNELIA.WIN.Client.Events) for every event client.</summary>
    Friend Sub QueueEvent(eventClass As Type, ParamArray args() As Object)
        Dim line As String = JsonConvert.SerializeObject(New ServiceMessage With {.Method = eventClass.Name, .Args = JArray.FromObject(args)})
        Console.WriteLine("Ereignis " & eventClass.Name)
        SyncLock mEventQueues
            mEventQueues.ForEach(Sub(q) q.Add(line))
        End SyncLock
    End Sub

    Friend Function AddEventQueue() As BlockingCollection(Of String)
        Dim queue As New BlockingCollection(Of String)
        SyncLock mEventQueues
            mEventQueues.Add(queue)
        End SyncLock
        Return queue
    End Function

    Private Sub Accept()
        Try
            Do
                Dim client As TcpClient = mListener.AcceptTcpClient()
                SyncLock mClients
                    mClients.Add(client)
                End SyncLock
                Call New Thread(Sub() Serve(client)) With {.IsBackground = True}.Start()
            Loop
        Catch ex As SocketException
            ' stopped
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub Serve(client As TcpClient)
        Dim session As New WinService(Me)
        Try
            Dim encoding As New UTF8Encoding(False)
            Dim reader As New StreamReader(client.GetStream(), encoding)
            Dim writer As New StreamWriter(client.GetStream(), encoding) With {.AutoFlush = True}
            Dim message As ServiceMessage
            Do
                Dim line As String = reader.ReadLine()
                If line Is Nothing Then Exit Do
                message = JsonConvert.DeserializeObject(Of ServiceMessage)(line)
                writer.WriteLine(JsonConvert.SerializeObject(Answer(session, message)))
                If session.EventQueue IsNot Nothing Then
                    For Each eventLine As String In session.EventQueue.GetConsumingEnumerable()
                        writer.WriteLine(eventLine)
                    Next
                End If
            Loop Until message.Method = "Logout"
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        Catch ex As InvalidOperationException
        Finally
            If session.EventQueue IsNot Nothing Then
                SyncLock mEventQueues
                    mEventQueues.Remove(session.EventQueue)
                End SyncLock
            End If
            SyncLock mClients
                mClients.Remove(client)
            End SyncLock
            client.Close()
        End Try
    End Sub

    ''' <summary>Calls the public method of WinService that has the message's name and number of arguments.</summary>
    Private Function Answer(session As WinService, message As ServiceMessage) As ServiceAnswer
        Dim args As JArray = If(message.Args, New JArray)
        Try
            Dim method As MethodInfo = GetType(WinService).GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).
                FirstOrDefault(Function(m) m.Name = message.Method AndAlso m.GetParameters().Length = args.Count)
            If method Is Nothing Then
                Throw New NotSupportedException(String.Format("Der WIN-Dienst (Stand-in) beantwortet den Aufruf {0} mit {1} Argument(en) nicht.", message.Method, args.Count))
            End If
            Dim values As Object() = method.GetParameters().Select(Function(p, i) args(i).ToObject(p.ParameterType)).ToArray()
            Dim result As Object
            SyncLock SyncRoot
                result = method.Invoke(session, values)
            End SyncLock
            Return New ServiceAnswer With {.Result = If(result Is Nothing, Nothing, JToken.FromObject(result))}
        Catch ex As Exception
            If TypeOf ex Is TargetInvocationException Then ex = ex.InnerException
            Console.WriteLine("Fehler in {0}: {1}", message.Method, ex.Message)
            Return New ServiceAnswer With {.ErrorType = ex.GetType().AssemblyQualifiedName, .ErrorMessage = ex.Message,
                .ErrorData = JObject.FromObject(ex.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).Where(Function(p) p.CanWrite).ToDictionary(Function(p) p.Name, Function(p) p.GetValue(ex)))}
        End Try
    End Function

End Class
