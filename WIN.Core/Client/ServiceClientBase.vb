Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports GARNELIA.WIN.Data
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace Client

    ''' <summary>Server and port of the WIN service.</summary>
    Public Class ServiceConnectInfo
        Public Property Server As String
        Public Property Port As Integer

        Friend Shared Function FromConfiguration() As ServiceConnectInfo
            Dim info As DbConnectionInfo = Configuration.GetDbConnectInfo()
            Return New ServiceConnectInfo With {.Server = info.ServiceServer, .Port = info.ServicePort}
        End Function
    End Class

    ''' <summary>One line of the protocol: a call or an event, by name, with its arguments.</summary>
    Public Class ServiceMessage
        Public Property Method As String
        Public Property Args As JArray
    End Class

    ''' <summary>The answer line to a call: its result, or the exception that the server threw.</summary>
    Public Class ServiceAnswer
        Public Property Result As JToken
        Public Property ErrorType As String
        Public Property ErrorMessage As String
        ''' <summary>The exception's own properties (SlaveWorkingException.OrderId).</summary>
        Public Property ErrorData As JObject
    End Class

    ''' <summary>
    ''' A TCP connection to the WIN service. Each call is one JSON line (ServiceMessage) and is
    ''' answered by one line (ServiceAnswer).
    ''' </summary>
    Public MustInherit Class ServiceClientBase
        Implements IDisposable

        Protected ReadOnly mLanguage As String
        Protected ReadOnly mConnectInfo As ServiceConnectInfo
        Protected ReadOnly mHandler As IServiceExceptionHandler
        Private mTcp As TcpClient
        Private mReader As StreamReader
        Private mWriter As StreamWriter

        Protected Sub New(language As String, connectInfo As ServiceConnectInfo, handler As IServiceExceptionHandler)
            mLanguage = language
            mConnectInfo = connectInfo
            mHandler = handler
        End Sub

        Public ReadOnly Property Connected As Boolean
            Get
                Return mTcp IsNot Nothing AndAlso mTcp.Connected
            End Get
        End Property

        ''' <summary>Connects and makes the first call (with the language); when that fails, the handler decides whether to try again.</summary>
        Protected Sub Connect(firstCall As String)
            Dim retryCount As Integer = 0
            Do
                Dim answer As ServiceAnswer
                Try
                    mTcp = New TcpClient()
                    mTcp.Connect(mConnectInfo.Server, mConnectInfo.Port)
                    Dim encoding As New UTF8Encoding(False)
                    mReader = New StreamReader(mTcp.GetStream(), encoding)
                    mWriter = New StreamWriter(mTcp.GetStream(), encoding) With {.AutoFlush = True}
                    answer = Request(firstCall, {mLanguage})
                Catch ex As Exception When IsConnectionError(ex)
                    retryCount += 1
                    HandleConnectionError(ex, retryCount, True)
                    Continue Do
                End Try
                GetResult(Of Object)(answer)
                Return
            Loop
        End Sub

        Protected Shared Function IsConnectionError(ex As Exception) As Boolean
            Return TypeOf ex Is IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
        End Function

        ''' <summary>Closes the connection and returns when the handler wants another try (without a handler: once, for a connection that the server ended, as a restarted service does); else throws ConnectException.</summary>
        Protected Sub HandleConnectionError(ex As Exception, retryCount As Integer, connecting As Boolean)
            MyClass.Close()
            Dim retry As Boolean = mHandler Is Nothing AndAlso Not connecting AndAlso retryCount = 1
            If mHandler IsNot Nothing AndAlso connecting Then mHandler.ConnectException(ex, retryCount, retry)
            If mHandler IsNot Nothing AndAlso Not connecting Then mHandler.ServiceException(ex, retryCount, retry)
            If Not retry Then
                Throw New ConnectException(Translation.ParamReplace("Keine Verbindung zum WIN-Dienst %1:%2: %3", mConnectInfo.Server, CStr(mConnectInfo.Port), ex.Message), ex)
            End If
        End Sub

        ''' <summary>Sends one call and reads its answer line.</summary>
        Protected Function Request(method As String, args() As Object) As ServiceAnswer
            Dim writer As StreamWriter = mWriter
            If writer Is Nothing Then Throw New IOException("Die Verbindung zum WIN-Dienst ist geschlossen.")
            writer.WriteLine(JsonConvert.SerializeObject(New ServiceMessage With {.Method = method, .Args = JArray.FromObject(args)}))
            Return JsonConvert.DeserializeObject(Of ServiceAnswer)(ReadLine())
        End Function

        Protected Function ReadLine() As String
            Dim reader As StreamReader = mReader
            Dim line As String = If(reader Is Nothing, Nothing, reader.ReadLine())
            If line Is Nothing Then Throw New IOException("Der WIN-Dienst hat die Verbindung beendet.")
            Return line
        End Function

        ''' <summary>The result of an answer, or the server's exception thrown here.</summary>
        Protected Shared Function GetResult(Of T)(answer As ServiceAnswer) As T
            If answer.ErrorType IsNot Nothing Then
                Dim exType As Type = Type.GetType(answer.ErrorType, False)
                Dim ex As Exception = Nothing
                Try
                    If exType IsNot Nothing Then ex = DirectCast(Activator.CreateInstance(exType, answer.ErrorMessage), Exception)
                Catch e As MissingMethodException
                End Try
                For Each value As JProperty In If(ex Is Nothing OrElse answer.ErrorData Is Nothing, Enumerable.Empty(Of JProperty), answer.ErrorData.Properties())
                    Dim prop = exType.GetProperty(value.Name)
                    If prop IsNot Nothing AndAlso prop.CanWrite Then prop.SetValue(ex, value.Value.ToObject(prop.PropertyType))
                Next
                Throw If(ex, New Exception(answer.ErrorMessage))
            End If
            If answer.Result Is Nothing OrElse answer.Result.Type = JTokenType.Null Then Return Nothing
            Return answer.Result.ToObject(Of T)()
        End Function

        ''' <summary>When the connection fails, the handler decides whether to reconnect and send the call again.</summary>
        Protected Function Invoke(Of T)(method As String, ParamArray args() As Object) As T
            Dim retryCount As Integer = 0
            Do
                Try
                    Return GetResult(Of T)(Request(method, args))
                Catch ex As Exception When IsConnectionError(ex)
                    retryCount += 1
                    HandleConnectionError(ex, retryCount, False)
                    Connect("Login")
                    mHandler?.ReconnectEvent(True)
                End Try
            Loop
        End Function

        Public Overridable Sub Close()
            If mTcp IsNot Nothing Then mTcp.Close()
            mTcp = Nothing
            mReader = Nothing
            mWriter = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

End Namespace
