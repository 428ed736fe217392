''' <summary>What the database connect file (Configuration.DBConfigPath) names.</summary>
Public Class DbConnectionInfo
    Implements ICloneable

    ''' <summary>
    ''' Server holds the text before the first backslash of the connect file's Server value and
    ''' Instance holds the rest. For example, "db01\inst" gives Server "db01" and Instance "inst",
    ''' and ServerWithInstance joins them again as "db01\inst".
    ''' </summary>
    Public Property Server As String = ""
    Public Property Instance As String = ""
    Public Property Database As String = ""
    Public Property Username As String = ""
    Public Property Password As String = ""
    Public Property ServiceServer As String = ""
    ''' <summary>
    ''' This stays 0 unless it is set. GetDbConnectInfo fills in DEFAULT_SERVICE_PORT when the file
    ''' has no Port key.
    ''' </summary>
    Public Property ServicePort As Integer

    ''' <summary>The SQL Server data source: server\instance, or the server alone.</summary>
    Public ReadOnly Property ServerWithInstance As String
        Get
            ' An empty Instance gives the bare server, so a file value without a backslash such as
            ' "db01" is written back unchanged by SetDbConnectInfo.
            Return If(Instance = "", Server, Server & "\" & Instance)
        End Get
    End Property

    ''' <summary>
    ''' MemberwiseClone copies the fields one by one. Since they are only strings and an Integer,
    ''' changing a property of the copy does not affect the original.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return MemberwiseClone()
    End Function
End Class

Partial Public Class Configuration

    ''' <summary>
    ''' This is the port read back when the connect file has no [Service] Port entry.
    ''' </summary>
    Public Const DEFAULT_SERVICE_PORT As Integer = 9710
    Private Const DB_SECTION As String = "Database"

    ''' <summary>The connect file: [Database] Server (server\instance), Database, User, Password;
    ''' [Service] Server, Port of the WIN service.</summary>
    Public Shared Function GetDbConnectInfo() As DbConnectionInfo
        Dim dataSource As String = INI.GetValue(DBConfigPath, DB_SECTION, "Server", "")
        ' IndexOf returns -1 when there is no backslash, and then the whole value becomes Server
        ' and Instance is "". Only the first backslash splits the value, so "a\b\c" gives Server
        ' "a" and Instance "b\c".
        Dim pos As Integer = dataSource.IndexOf("\"c)
        Return New DbConnectionInfo With {
            .Server = If(pos < 0, dataSource, dataSource.Substring(0, pos)),
            .Instance = If(pos < 0, "", dataSource.Substring(pos + 1)),
            .Database = INI.GetValue(DBConfigPath, DB_SECTION, "Database", ""),
            .Username = INI.GetValue(DBConfigPath, DB_SECTION, "User", ""),
            .Password = INI.GetValue(DBConfigPath, DB_SECTION, "Password", ""),
            .ServiceServer = INI.GetValue(DBConfigPath, "Service", "Server", "127.0.0.1"),
            .ServicePort = INI.GetValue(DBConfigPath, "Service", "Port", DEFAULT_SERVICE_PORT)}
    End Function

    ''' <summary>Writes the connect file that GetDbConnectInfo reads.</summary>
    Public Shared Sub SetDbConnectInfo(info As DbConnectionInfo)
        ' The combined server\instance form is written so that GetDbConnectInfo can split it again
        ' at the first backslash.
        INI.SetValue(DBConfigPath, DB_SECTION, "Server", info.ServerWithInstance)
        INI.SetValue(DBConfigPath, DB_SECTION, "Database", info.Database)
        INI.SetValue(DBConfigPath, DB_SECTION, "User", info.Username)
        INI.SetValue(DBConfigPath, DB_SECTION, "Password", info.Password)
        INI.SetValue(DBConfigPath, "Service", "Server", info.ServiceServer)
        INI.SetValue(DBConfigPath, "Service", "Port", info.ServicePort)
    End Sub

End Class
