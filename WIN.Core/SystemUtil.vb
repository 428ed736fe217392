Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.ServiceProcess

Partial Public Class Util

    ''' <summary>The name (or IP address) means this computer; an instance name (\instance) is ignored.</summary>
    Public Shared Function IsLocalhost(name As String) As Boolean
        If String.IsNullOrWhiteSpace(name) Then Return False
        name = name.Split("\"c)(0).Trim()
        If {"localhost", ".", "(local)", Dns.GetHostName()}.Contains(name, StringComparer.OrdinalIgnoreCase) Then Return True
        Dim address As IPAddress = Nothing
        Return IPAddress.TryParse(name, address) AndAlso
            (IPAddress.IsLoopback(address) OrElse GetHostIPAddressList(Dns.GetHostName()).Contains(address.ToString()))
    End Function

    ''' <summary>The IPv4 addresses of the host; none where it cannot be resolved.</summary>
    Public Shared Function GetHostIPAddressList(host As String) As List(Of String)
        Try
            Return Dns.GetHostAddresses(host).Where(Function(a) a.AddressFamily = AddressFamily.InterNetwork).Select(Function(a) a.ToString()).ToList()
        Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ArgumentException
            Return New List(Of String)
        End Try
    End Function

    ''' <summary>The first port from port on (from a random point above it with randomize) that IsPortUnused.</summary>
    Public Shared Function GetNextUnusedPort(port As Integer, bindIfAvailable As Boolean, randomize As Boolean) As Integer
        If randomize Then port += New Random().Next(1000)
        While Not IsPortUnused(port, bindIfAvailable, False)
            port += 1
        End While
        Return port
    End Function

    ''' <summary>No program listens on the TCP port (nor, with udp, on the UDP port); with bindTest it can be bound, too.</summary>
    Public Shared Function IsPortUnused(port As Integer, bindTest As Boolean, udp As Boolean) As Boolean
        Dim props As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()
        If props.GetActiveTcpListeners().Any(Function(e) e.Port = port) Then Return False
        If udp AndAlso props.GetActiveUdpListeners().Any(Function(e) e.Port = port) Then Return False
        If Not bindTest Then Return True
        Dim listener As New TcpListener(IPAddress.Any, port)
        Try
            listener.Start()
            Return True
        Catch ex As SocketException
            Return False
        Finally
            listener.Stop()
        End Try
    End Function

    ''' <summary>Writes the shortcut. No Windows shell is there to write a .lnk, so its target and arguments go into the file as INI values.</summary>
    Public Shared Sub CreateShortcut(props As ShortcutProperties)
        INI.SetValue(props.FileName, "Shortcut", "TargetPath", props.TargetPath)
        INI.SetValue(props.FileName, "Shortcut", "Arguments", props.Arguments)
    End Sub

    Public Shared Function GetShortcutProperties(file As String) As ShortcutProperties
        Return New ShortcutProperties With {.FileName = file, .TargetPath = INI.GetValue(file, "Shortcut", "TargetPath", ""),
            .Arguments = INI.GetValue(file, "Shortcut", "Arguments", "")}
    End Function

End Class

Public Class ShortcutProperties
    Public Property FileName As String
    Public Property TargetPath As String
    Public Property Arguments As String = ""
End Class

Public NotInheritable Class IOToolBox
    ''' <summary>An absolute path (drive and root, UNC, or / where that is the root) that no current folder changes.</summary>
    Public Shared Function IsPathFullyQualified(path As String) As Boolean
        Return path.StartsWith("\\") OrElse (path.Length >= 3 AndAlso path(1) = ":"c AndAlso "\/".Contains(path(2))) OrElse
            (IO.Path.DirectorySeparatorChar = "/"c AndAlso path.StartsWith("/"))
    End Function
End Class

Partial Public Class ServiceUtil
    ''' <summary>False where there is no service manager (Mono).</summary>
    Public Shared Function IsServiceInstalled(name As String) As Boolean
        Try
            Return ServiceController.GetServices().Any(Function(s) s.ServiceName = name)
        Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is NotImplementedException OrElse TypeOf ex Is ComponentModel.Win32Exception
            Return False
        End Try
    End Function
End Class
