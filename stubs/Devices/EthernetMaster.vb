' Stand-in for the web server of an ethernet master (CENTRAL): each simulated master of the device
' file (see DeviceSet) listens on its IP address and TCP port, and answers /slavestates?pw= with
' the master's ConnectPW (refused with 401 Unauthorized otherwise), as the device does.
Imports System.Net
Imports System.Net.Sockets

Namespace Devices

    Public Class SimulatedEthernetMaster

        Private Shared ReadOnly mListeners As New Dictionary(Of String, HttpListener)

        ''' <summary>Starts listening for each master not yet listening; one at an address of another machine stays unreachable.</summary>
        Public Shared Sub Listen(masters As IEnumerable(Of SimulatedDevice))
            SyncLock mListeners
                For Each master As SimulatedDevice In masters
                    Dim prefix As String = String.Format("http://{0}:{1}/", master.Info.EthernetConfig.IPAddress, master.Info.EthernetConfig.TcpPort)
                    If mListeners.ContainsKey(prefix) Then Continue For
                    Dim listener As New HttpListener
                    listener.Prefixes.Add(prefix)
                    Try
                        listener.Start()
                    Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is HttpListenerException
                        Continue For
                    End Try
                    mListeners(prefix) = listener
                    listener.BeginGetContext(AddressOf Answer, listener)
                Next
            End SyncLock
        End Sub

        ''' <summary>Answers from the device file as it is now: a master no longer there (or restarting) does not answer.</summary>
        Private Shared Sub Answer(result As IAsyncResult)
            Dim listener As HttpListener = result.AsyncState
            Dim context As HttpListenerContext = listener.EndGetContext(result)
            listener.BeginGetContext(AddressOf Answer, listener)
            Dim url As Uri = context.Request.Url
            Dim master As SimulatedDevice = DeviceSet.Load().Connected().FirstOrDefault(
                Function(d) d.Info.DeviceType = DeviceTypeEnum.CENTRAL AndAlso d.Info.EthernetConfig.IPAddress = url.Host AndAlso d.Info.EthernetConfig.TcpPort = url.Port)
            If master Is Nothing Then
                context.Response.Abort()
                Return
            End If
            If url.AbsolutePath <> "/slavestates" Then
                context.Response.StatusCode = HttpStatusCode.NotFound
            ElseIf context.Request.QueryString("pw") <> master.Info.EthernetConfig.ConnectPW Then
                context.Response.StatusCode = HttpStatusCode.Unauthorized
            End If
            context.Response.Close()
        End Sub

    End Class

End Namespace
