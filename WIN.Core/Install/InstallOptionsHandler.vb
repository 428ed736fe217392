Imports System.IO

Namespace Install

    ''' <summary>Builds the install options from the configuration and the choices of the wizard or the silent setup.</summary>
    Public NotInheritable Class InstallOptionsHandler

        Private Const LOCALHOST As String = "localhost"

        Public Shared Function GetInstallOptions(startup As DBWizardStartupOptions) As InstallOptions
            Return CreateOptions(startup.Update)
        End Function

        ''' <summary>Connects to the database and service of the link file, or (OnlyServerUpdate) updates the configured database.</summary>
        Public Shared Function GetSilentInstallOptions(silentOptions As SilentSetupOptions) As InstallOptions
            Dim options As InstallOptions = CreateOptions(silentOptions.OnlyServerUpdate)
            If silentOptions.OnlyServerUpdate Then
                If Not Configuration.DbConfigured Then Throw New ValidationException("Auf diesem Arbeitsplatz ist keine Datenbank eingerichtet, die aktualisiert werden kann.")
                Return options
            End If
            Dim info As ConnectInfoExport = Util.GetConnectionInfoFromString(File.ReadAllText(silentOptions.WdcFilePath))
            If info.Version <> ConnectInfoExport.CURRENT_VERSION Then Throw New ValidationException("Das Datenformat der Linkdatei ist veraltet.")
            SetConnectToLinkFileOptions(options, info)
            ' Unattended, the link file's database is set up where it is missing or empty.
            options.CreateDatabase = True
            options.NoServiceConnect = silentOptions.NoServiceConnect
            Return options
        End Function

        ''' <summary>The options of the configured database and service, else those of a new local database.</summary>
        Private Shared Function CreateOptions(update As Boolean) As InstallOptions
            Dim info As DbConnectionInfo = Configuration.GetDbConnectInfo()
            Dim options As New InstallOptions With {
                .SetupMode = If(update, SetupMode.UpdateServiceDb, SetupMode.InstallLocalDb),
                .InstallRole = If(Configuration.WinServiceHostingEnabled, InstallRole.ServerAndClient, InstallRole.Client),
                .InstallMediaPath = Configuration.ApplicationDir,
                .LocalPort = Configuration.WinServiceHostingPort,
                .RemotePort = info.ServicePort}
            If Configuration.DbConfigured Then
                options.RemoteServerName = info.ServiceServer
                options.ConnectInfo = New DbConnectInfo With {.DbServername = info.Server, .DbInstanceName = info.Instance,
                    .DbDatabase = info.Database, .DbUsername = info.Username, .DbPassword = info.Password}
            Else
                options.ConnectInfo = InstallToolbox.GetDefaultGarneliaDbConnectInfo(LOCALHOST)
            End If
            Return options
        End Function

        ''' <summary>Back to a plain install, as on the wizard's first page.</summary>
        Public Shared Sub ResetInstallOptions(options As InstallOptions)
            options.SetupMode = SetupMode.InstallLocalDb
            options.InstallSqlServer2014 = False
            options.CreateDatabase = False
        End Sub

        ''' <summary>SQL Server Express from the setup files, a new database in it, the service on this workstation.</summary>
        Public Shared Sub SetSqlServerInstallOptions(options As InstallOptions, installMediaPath As String)
            options.InstallMediaPath = installMediaPath
            options.InstallSqlServer2014 = True
            SetLocalDatabaseOptions(options, InstallToolbox.GetDefaultGarneliaDbConnectInfo(LOCALHOST))
        End Sub

        ''' <summary>Back to the database of the local instance (created where it is missing).</summary>
        Public Shared Sub SetResetToLocalDatabaseOptions(options As InstallOptions)
            options.InstallSqlServer2014 = False
            SetLocalDatabaseOptions(options, InstallToolbox.GetDefaultGarneliaDbConnectInfo(LOCALHOST))
        End Sub

        ''' <summary>The GARNELIA-WIN tables in the given empty database, the service on this workstation.</summary>
        Public Shared Sub SetEmptyDbOptions(options As InstallOptions, connectInfo As DbConnectInfo)
            options.InstallSqlServer2014 = False
            SetLocalDatabaseOptions(options, connectInfo)
        End Sub

        Private Shared Sub SetLocalDatabaseOptions(options As InstallOptions, connectInfo As DbConnectInfo)
            options.SetupMode = SetupMode.InstallLocalDb
            options.InstallRole = InstallRole.ServerAndClient
            options.CreateDatabase = True
            options.ConnectInfo = connectInfo
            options.RemoteServerName = LOCALHOST
            options.RemotePort = options.LocalPort
        End Sub

        ''' <summary>This workstation as a client of the database and service that the link file names.</summary>
        Public Shared Sub SetConnectToLinkFileOptions(options As InstallOptions, info As ConnectInfoExport)
            options.SetupMode = SetupMode.InstallToClient
            options.InstallRole = InstallRole.Client
            options.InstallSqlServer2014 = False
            options.CreateDatabase = False
            options.ConnectInfo = New DbConnectInfo With {
                .DbServername = InstallToolbox.GetPreferredName(info.DNSName, info.DNSDomain, info.IPAddresses),
                .DbInstanceName = info.InstanceName, .DbDatabase = info.Database, .DbUsername = info.Username,
                .DbPassword = Encryption.DecryptSymmetricPW(info.Password)}
            options.RemoteServerName = InstallToolbox.GetPreferredServiceServerName(info, Nothing)
            options.RemotePort = info.SvcPort
        End Sub

    End Class

End Namespace
