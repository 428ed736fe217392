''' <summary>What the database connect file (Configuration.DBConfigPath) names.</summary>
Public Class DbConnectionInfo
    Implements ICloneable

    Public Property ServiceServer As String
    Public Property ServicePort As Integer

    Public Function Clone() As Object Implements ICloneable.Clone
        Return MemberwiseClone()
    End Function
End Class

Partial Public Class Configuration

    Public Const DEFAULT_SERVICE_PORT As Integer = 9710

    ''' <summary>The WIN service's server and port from the connect file ([Service] Server, Port).</summary>
    Public Shared Function GetDbConnectInfo() As DbConnectionInfo
        Return New DbConnectionInfo With {
            .ServiceServer = INI.GetValue(DBConfigPath, "Service", "Server", "127.0.0.1"),
            .ServicePort = INI.GetValue(DBConfigPath, "Service", "Port", DEFAULT_SERVICE_PORT)}
    End Function

End Class
