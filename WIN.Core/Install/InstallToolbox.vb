Imports System.Data.Common
Imports System.IO
Imports GARNELIA.WIN.Data

Namespace Install

    Public NotInheritable Class InstallToolbox

        Public Const DEFAULT_INSTANCE As String = "GARNELIAWIN"
        Public Const DEFAULT_DATABASE As String = "GARNELIA"
        Public Const WinClientShortCutName As String = "GARNELIA-WIN.lnk"
        ''' <summary>The [config] entry that holds the connect info of the database's service.</summary>
        Friend Const CONNECT_INFO_CONFIG As String = "ConnectInfoExport"

        Public Shared Sub WriteSqlSetupLog(log As ISetupLog, source As String, message As String)
            log.WriteLine(String.Format("{0:yyyy-MM-dd HH:mm:ss} [{1}] {2}", Now, source, message))
            log.Flush()
        End Sub

        Public Shared Sub WriteSqlSetupLogOptions(log As ISetupLog, source As String, options As InstallOptions)
            WriteSqlSetupLog(log, source, Translation.ParamReplace("Modus: %1, Rolle: %2, SQL Server installieren: %3, Installationsdateien: %4",
                options.SetupMode.ToString(), options.InstallRole.ToString(), options.InstallSqlServer2014.ToString(), options.InstallMediaPath))
            WriteSqlSetupLog(log, source, Translation.ParamReplace("Datenbank: %1 auf %2, Benutzer: %3, anlegen: %4",
                options.ConnectInfo.DbDatabase, options.ConnectInfo.DataSource, options.ConnectInfo.DbUsername, options.CreateDatabase.ToString()))
            WriteSqlSetupLog(log, source, Translation.ParamReplace("Serverdienst: %1:%2, lokaler Port: %3, ohne Verbindung zum Serverdienst: %4",
                options.RemoteServerName, CStr(options.RemotePort), CStr(options.LocalPort), options.NoServiceConnect.ToString()))
        End Sub

        Public Shared Sub WriteSqlSetupLogException(log As ISetupLog, source As String, ex As Exception)
            log.WriteError(String.Format("{0:yyyy-MM-dd HH:mm:ss} [{1}] Fehler", Now, source), ex)
            log.Flush()
        End Sub

        ''' <summary>An open connection to the database; ConnectException where it cannot be reached.</summary>
        Public Shared Function GetDBObject(connectInfo As DbConnectInfo) As SqlDatabase
            Dim db As New SqlDatabase(Nothing)
            db.Open(connectInfo.DataSource, connectInfo.DbDatabase, connectInfo.DbUsername, connectInfo.DbPassword)
            Return db
        End Function

        ''' <summary>The connect info that the setup of the database's service stored in it, or Nothing.</summary>
        Public Shared Function GetConnectionInfoFromDb(db As SqlDatabase) As ConnectInfoExport
            Dim text As String = db.GetSqlResult("SELECT [value] FROM [config] WHERE [name] = ?", "", CONNECT_INFO_CONFIG)
            Return If(text = "", Nothing, Util.GetConnectionInfoFromString(text))
        End Function

        ''' <summary>Stores the connect info (password encrypted, as in a link file).</summary>
        Friend Shared Sub SetConnectionInfoToDb(db As SqlDatabase, info As ConnectInfoExport)
            info.Password = Encryption.EncryptSymmetricPW(info.Password)
            db.Execute("DELETE FROM [config] WHERE [name] = ?", CONNECT_INFO_CONFIG)
            db.Execute("INSERT INTO [config] ([name], [value]) VALUES (?, ?)", CONNECT_INFO_CONFIG, Util.GetConnectionInfoString(info))
        End Sub

        ''' <summary>The service's name if it resolves, else its first IP address, else the name as it is.</summary>
        Public Shared Function GetPreferredServiceServerName(info As ConnectInfoExport, log As ISetupLog) As String
            Dim name As String = GetPreferredName(info.SvcDNSName, info.SvcDNSDomain, info.SvcIPAddresses)
            If log IsNot Nothing Then WriteSqlSetupLog(log, "InstallToolbox", "Serverdienst: " & name)
            Return name
        End Function

        Friend Shared Function GetPreferredName(dnsName As String, dnsDomain As String, addresses As List(Of ConnectInfoExport.IPAddressInfo)) As String
            If dnsName <> "" AndAlso dnsDomain <> "" AndAlso Util.GetHostIPAddressList(dnsName & "." & dnsDomain).Count > 0 Then Return dnsName & "." & dnsDomain
            If dnsName <> "" AndAlso Util.GetHostIPAddressList(dnsName).Count > 0 Then Return dnsName
            If addresses.Count > 0 Then Return addresses(0).IPAddress
            If dnsName = "" Then Throw New UserMessageException("Die Verbindungsdaten enthalten keinen Servernamen und keine IP-Adresse.")
            Return dnsName
        End Function

        ''' <summary>The GARNELIA-WIN database of the SQL Server Express instance that the setup installs on the server.</summary>
        Public Shared Function GetDefaultGarneliaDbConnectInfo(server As String) As DbConnectInfo
            Return New DbConnectInfo With {.DbServername = server, .DbInstanceName = If(server.Contains("\"), "", DEFAULT_INSTANCE),
                .DbDatabase = DEFAULT_DATABASE, .DbUsername = "garnelia", .DbPassword = "GarneliaWin!1"}
        End Function

        Public Shared Function GetWinClientShortcutProperties(minimized As Boolean) As ShortcutProperties
            Return New ShortcutProperties With {.FileName = GetWinClientShortCutFilePath(), .TargetPath = Configuration.GarneliaWinExePath,
                .Arguments = If(minimized, "--minimized", "")}
        End Function

        ''' <summary>The client's entry in the user's autostart folder (under the user data folder where the system has none).</summary>
        Public Shared Function GetWinClientShortCutFilePath() As String
            Dim startup As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
            If startup = "" Then startup = Path.Combine(Configuration.LocalAppDataDir, "Startup")
            Return Path.Combine(startup, WinClientShortCutName)
        End Function

    End Class

    Public NotInheritable Class DatabaseCheck

        ''' <summary>The database holds the GARNELIA-WIN tables and, unless ignoreWriteCheck, can be written.</summary>
        Public Shared Sub CheckIsInstalledWinDb(db As SqlDatabase, ignoreWriteCheck As Boolean)
            If Not db.SchemaTool.ColumnExists("setting", "databaseId") OrElse
               db.GetSqlResult("SELECT TOP 1 [databaseId] FROM [setting] ORDER BY [Id] ASC", "") = "" Then
                Throw New UserMessageException("Die angegebene Datenbank ist keine GARNELIA-WIN Datenbank.")
            End If
            If ignoreWriteCheck Then Return
            Try
                db.Execute("UPDATE [setting] SET [databaseId] = [databaseId]")
            Catch ex As DbException
                Throw New UserMessageException("Der Benutzer darf die GARNELIA-WIN Datenbank nicht ändern: " & ex.Message, ex)
            End Try
        End Sub

        ''' <summary>The database holds no tables, so that the GARNELIA-WIN tables can be created in it.</summary>
        Public Shared Sub CheckEmptyDbCompatible(db As SqlDatabase)
            If Not IsEmpty(db) Then Throw New UserMessageException("Die angegebene Datenbank ist nicht leer. Bitte geben Sie eine leere Datenbank an.")
        End Sub

        Friend Shared Function IsEmpty(db As SqlDatabase) As Boolean
            Return db.Connection.GetSchema("Tables").Rows.Count = 0
        End Function

    End Class

    Public NotInheritable Class SQLSetupToolBox

        ''' <summary>Deletes the files that the SQL Server setup was extracted to.</summary>
        Public Shared Sub CleanupSQLSetupFiles(dir As String)
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
        End Sub

    End Class

End Namespace
