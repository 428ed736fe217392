Imports System.IO
Imports GARNELIA.WIN.Data

Namespace Install

    ''' <summary>
    ''' Runs the setup steps: SQL Server Express, the database, the service's connect settings, the
    ''' firewall. SQL Server is reached through the SQL Server stand-in: its setup program and the
    ''' Windows service and firewall belong to a Windows host and are checked and reported, not run.
    ''' </summary>
    Public NotInheritable Class InstallHandler

        Private Const SOURCE As String = "InstallHandler"
        Public Const SQL_SETUP_FILE As String = "SQLEXPR_x86_ENU_WithSP3.exe"

        Public Shared Function Run(options As InstallOptions, log As ISetupLog, status As IStatus) As InstallResult
            status.ReportWithIcon("Das System wird geprüft ...", InstallProgressIcon.CheckSystem)
            If options.InstallSqlServer2014 Then InstallSqlServer(options, log, status)

            status.ReportWithIcon("Die Datenbank wird eingerichtet ...", InstallProgressIcon.ConfigureDb)
            Dim db As SqlDatabase = OpenDatabase(options, log)
            Try
                If options.SetupMode = SetupMode.UpdateServiceDb Then UpdateDatabase(db, options, log)
                status.ReportWithIcon("Der Serverdienst wird eingerichtet ...", InstallProgressIcon.ConfigureService)
                WriteConnectSettings(db, options, log)
            Finally
                db.Close()
            End Try
            ' Database and programs are of one version: the programs need not wait for the wizard any longer.
            INI.SetValue(Configuration.DBINIPath, "Setup", "RequireUpdateProcess", 0)

            Dim result As New InstallResult With {.Success = True, .FirewallSuccess = options.InstallRole = InstallRole.Client}
            If Not result.FirewallSuccess Then
                InstallToolbox.WriteSqlSetupLog(log, SOURCE, "Die Windows-Firewall wird hier nicht eingerichtet; der Schritt wird übersprungen.")
                status.Report("Firewall-Einrichtung übersprungen")
            End If
            status.ReportWithIcon("Setup abgeschlossen", InstallProgressIcon.DisableIcon)
            Return result
        End Function

        ''' <summary>Checks the setup files; the SQL Server Express setup is a program of the Windows host and is not run here.</summary>
        Private Shared Sub InstallSqlServer(options As InstallOptions, log As ISetupLog, status As IStatus)
            Dim setupFile As String = Path.Combine(options.InstallMediaPath, "Components", SQL_SETUP_FILE)
            If Not File.Exists(setupFile) Then
                Throw New SetupFailedException(SetupFailMode.ShowLogFileAndRestartAssistent,
                    Translation.ParamReplace("Das Setup des Microsoft SQL Servers wurde nicht gefunden ('%1').", setupFile))
            End If
            status.Report("Microsoft SQL Server 2014 Express wird installiert ...")
            InstallToolbox.WriteSqlSetupLog(log, SOURCE, Translation.ParamReplace("SQL Server-Setup '%1' geprüft; es ist ein Programm des Windows-Hosts und wird hier nicht ausgeführt. Die Instanz '%2' stellt der SQL Server-Ersatz.",
                setupFile, InstallToolbox.DEFAULT_INSTANCE))
        End Sub

        ''' <summary>Connects to the database; with CreateDatabase a missing one is created and an empty one filled from the schema.</summary>
        Private Shared Function OpenDatabase(options As InstallOptions, log As ISetupLog) As SqlDatabase
            Dim info As DbConnectInfo = options.ConnectInfo
            Dim db As SqlDatabase
            Try
                db = InstallToolbox.GetDBObject(info)
            Catch ex As ConnectException When options.CreateDatabase
                InstallToolbox.WriteSqlSetupLog(log, SOURCE, Translation.ParamReplace("Datenbank '%1' wird auf '%2' angelegt", info.DbDatabase, info.DataSource))
                SqlDatabase.CreateDatabase(info.DataSource, info.DbDatabase)
                db = InstallToolbox.GetDBObject(info)
            Catch ex As ConnectException
                Throw New SetupFailedException(SetupFailMode.ShowLogFileAndRestartConnect, ex.Message, ex)
            End Try
            Try
                If options.CreateDatabase AndAlso DatabaseCheck.IsEmpty(db) Then
                    InstallToolbox.WriteSqlSetupLog(log, SOURCE, Translation.ParamReplace("Tabellen der Datenbank '%1' werden angelegt", info.DbDatabase))
                    Using reader As New StreamReader(GetType(SqlDatabase).Assembly.GetManifestResourceStream("Schema.sql"))
                        db.Execute(reader.ReadToEnd())
                    End Using
                End If
                DatabaseCheck.CheckIsInstalledWinDb(db, ignoreWriteCheck:=False)
            Catch ex As UserMessageException
                db.Close()
                Throw New SetupFailedException(SetupFailMode.ShowLogFileAndRestartConnect, ex.Message, ex)
            End Try
            Return db
        End Function

        ''' <summary>Brings the database to the program's version; on a client the server has to do it first.</summary>
        Private Shared Sub UpdateDatabase(db As SqlDatabase, options As InstallOptions, log As ISetupLog)
            Dim version As Version = GetType(InstallHandler).Assembly.GetName().Version
            Dim revision As Version = Nothing
            If Version.TryParse(db.GetSqlResult("SELECT TOP 1 [appRevision] FROM [setting] ORDER BY [Id] ASC", ""), revision) AndAlso revision >= version Then Return
            If options.InstallRole = InstallRole.Client Then
                Throw New SetupFailedException(SetupFailMode.MBCheckRemoteService, "Die Datenbank muss zuerst auf dem Server-PC mit dem Serverdienst aktualisiert werden.")
            End If
            InstallToolbox.WriteSqlSetupLog(log, SOURCE, Translation.ParamReplace("Datenbank wird auf Version %1 aktualisiert", version.ToString()))
            db.Execute("UPDATE [setting] SET [appRevision] = ?", version.ToString())
        End Sub

        ''' <summary>
        ''' Writes the connect file and the service's settings. The service (a Windows service) is not
        ''' installed here: on a server role its port and connect info are written for it.
        ''' </summary>
        Private Shared Sub WriteConnectSettings(db As SqlDatabase, options As InstallOptions, log As ISetupLog)
            Dim local As Boolean = options.InstallRole <> InstallRole.Client
            Dim info As DbConnectInfo = options.ConnectInfo
            Configuration.SetDbConnectInfo(New DbConnectionInfo With {.Server = info.DbServername, .Instance = info.DbInstanceName,
                .Database = info.DbDatabase, .Username = info.DbUsername, .Password = info.DbPassword,
                .ServiceServer = If(local, "localhost", options.RemoteServerName), .ServicePort = If(local, options.LocalPort, options.RemotePort)})
            Configuration.SetWinServiceHosting(local, options.LocalPort)
            InstallToolbox.WriteSqlSetupLog(log, SOURCE, Translation.ParamReplace("Verbindungsdatei '%1' geschrieben", Configuration.DBConfigPath))
            If local Then
                InstallToolbox.SetConnectionInfoToDb(db, Util.GetConnectInfoExport())
                InstallToolbox.WriteSqlSetupLog(log, SOURCE, Translation.ParamReplace("Der Serverdienst ist ein Windows-Dienst und wird hier nicht installiert; seine Verbindungsdaten (Port %1) sind geschrieben.", CStr(options.LocalPort)))
            End If
        End Sub

    End Class

    ''' <summary>Removes what the setup wrote on this workstation: the connect file and the client's autostart entry.</summary>
    Public NotInheritable Class UnInstallHandler

        Public Shared Sub Run(options As UnInstallOptions, log As ISetupLog, status As IStatus)
            status.Report("GARNELIA-WIN wird deinstalliert ...")
            For Each file As String In {Configuration.DBConfigPath, InstallToolbox.GetWinClientShortCutFilePath()}
                InstallToolbox.WriteSqlSetupLog(log, "UnInstallHandler", Translation.ParamReplace("'%1' wird gelöscht", file))
                IO.File.Delete(file)
            Next
        End Sub

    End Class

End Namespace
