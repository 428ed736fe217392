' Starts and shuts down the Windows client. Main checks the data and temp directories, then WMain
' opens logging, registers skins and translations, reads command-line options and enforces a
' single instance. It hands off to the database wizard when the configuration is missing or an
' update is pending; otherwise it connects the service client and database, checks that both use
' the same database, and runs the main form. State is shared through public module fields: gDB,
' gApp, gService, gEventService, gfMain and gfSplash. The Finally block of WMain tears these down
' in a fixed order and closes the log last.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.ExceptionServices
Imports System.Windows.Forms
Imports ClosedXML
Imports DevExpress.Data.Filtering
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.UserSkins
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports Microsoft.VisualBasic.ApplicationServices
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.Drawing
Imports GARNELIA.WIN.Service

Module MainModule

    ''' <summary>
    ''' DB-Größe ab der eine Warnmeldung angezeigt wird (12.01.2007)
    ''' </summary>
    Public Const gnDBWarnSize As Integer = 400

    ''' <summary>
    ''' Intervall in Minuten nach welchem die Größenwarnung wiederholt wird
    '''  (21.06.2007)
    ''' </summary>
    Public Const gnDBWarnInterval As Integer = 50

    ''' <summary>
    ''' Built once with the application version. WMain may append a release-type warning, and the
    ''' result is used both as the main form caption and as the title for the previous-instance
    ''' check.
    ''' </summary>
    Public gsMainWindowTitle As String = Translate._T("WIN %1 - GARNELIA Signaltechnik GmbH + Co. KG", Util.GetAppVersion)

    ''' <summary>
    ''' Set in Main from the product name before any message box, so every MsgBox title in this
    ''' module relies on Main having run first.
    ''' </summary>
    Public gsAppTitle As String = ""

    ''' <summary>
    ''' Nothing whenever ConnectDB failed or DisconnectDB ran, so readers must check it, as
    ''' IsDbAndServiceConnected does.
    ''' </summary>
    Public gDB As SqlDatabase
    ''' <summary>
    ''' Created by ConnectDB from gDB and gService and cleared by DisconnectDB, so it lives exactly
    ''' as long as a successful gDB.
    ''' </summary>
    Public gApp As WIN.DB.Application
    ''' <summary>
    ''' Parsed from the command line in WMain and Nothing before that.
    ''' </summary>
    Public Startup As StartupOptions

    ''' <summary>
    ''' Created in WMain before ConnectDB, because ConnectDB passes it into the application object.
    ''' </summary>
    Public gService As WinServiceClient = Nothing
    Public gEventService As WinEventServiceClient = Nothing

    Public gfMain As MainForm
    ''' <summary>
    ''' Exists only when the Splash startup option is set. Error paths close it before showing a
    ''' message box so the dialog is not left behind the splash.
    ''' </summary>
    Public gfSplash As frmSplash
    ''' <summary>
    ''' Set to True just before the main form is created, once every startup check has passed.
    ''' </summary>
    Public gbAllSplashUnload As Boolean = False

#Region "Main Methods"

    ''' <summary>
    ''' Startmethode 
    ''' </summary>
    <STAThread>
    Sub Main()
        ' Installed first so that anything thrown later, including the rethrow in WMain, goes
        ' through it.
        ExceptionHandler.Initialize(ExceptionHandlingAction.ShowBox)

        ' Must run before the first window is created, because WinForms rejects this call
        ' afterwards.
        System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(False)

        ' The configuration has to load in client mode before any of its paths or settings are
        ' read below.
        Configuration.Initialize(ConfigurationMode.Client)
        gsAppTitle = System.Windows.Forms.Application.ProductName

        System.Windows.Forms.Application.EnableVisualStyles()

        ' Creates the data directory if it is missing. If creation fails, startup ends with a
        ' message carrying both German and English text.
        If Not Directory.Exists(Configuration.ProgramDataDir) Then
            Try
                Directory.CreateDirectory(Configuration.ProgramDataDir)
            Catch ex As Exception
                MsgBox(Translate._NT("Das Datenverzeichnis '%1' konnte nicht erstellt werden." & vbNewLine & "The data directory '%1' cannot be created", Configuration.ProgramDataDir), MsgBoxStyle.Critical, gsAppTitle)
                Exit Sub
            End Try
        End If

        ' The temp directory is not created here. If it is missing, the program ends after the
        ' message; otherwise WMain does the rest.
        If Not Directory.Exists(Configuration.TempDir) Then
            MsgBox(Translate._NT("Systemfehler:" & vbNewLine & "Das temporäre Verzeichnis %1 existiert nicht." & vbNewLine & vbNewLine & "GARNELIA-WIN wird beendet!", Configuration.TempDir), MsgBoxStyle.Critical, gsAppTitle)
        Else
            WMain()
        End If
    End Sub

    Sub WMain()
        ' Kept at None, so only the file log, at the level from the configuration, records
        ' entries; the console log is off as well.
        Dim wmLevel As LogLevel = LogLevel.None

        Try
            ' Runs before the log is opened, so a failed license check leaves no log entry.
            If Not Softwork.Util.CheckLicense() Then
                MsgBox(Translate._NT("Interner Fehler: Die Lizenz für den Softwork Framework wurde nicht gefunden." & vbNewLine & "Bitte installieren Sie die Anwendung neu."), MsgBoxStyle.Exclamation, gsAppTitle)
                Exit Sub
            End If

            Dim sAppName As String = Translate._NT("GARNELIA-WIN Clientanwendung Version %1", Util.GetAppVersion)
            Dim logOptions As New LogOptions With {.AppName = sAppName, .ConsoleLogLevel = LogLevel.None, .DebugLogLevel = wmLevel, .Directory = Configuration.LogDirectory, .FileLogLevel = Configuration.LogLevel, .FilenamePrefix = "GARNELIA-WIN-App", .LogSize = Configuration.LogSize, .MaxDays = Configuration.LogDays, .MaxLogCount = Configuration.LogCount}
            Log.Open(logOptions)
            ' Old log files are pruned with the same options just used to open the log: days,
            ' count and size.
            Log.Cleanup(logOptions)

            Log.Debug("Skins aktivieren für DevExpress-Forms")
            ' Skins are registered and the default skin chosen before any DevExpress form is
            ' created, including the splash.
            BonusSkins.Register()
            UserLookAndFeel.Default.SkinName = "Office 2013"
            SkinManager.EnableFormSkins()
            SkinManager.EnableMdiFormSkins()
            WindowsFormsSettings.AllowDefaultSvgImages = DefaultBoolean.True

            Log.Info(Translate._P("Verwende Datenbankkonfiguration aus Datei '%1'", Configuration.DBConfigPath))
            Log.Info(Translate._P("Verwende Spracheinstellung %1", Configuration.Language))

            ' Initialisierung der Assemblys aus den WIN-Projekten und GARNELIA-WIN
            Dim languages As New List(Of String)
            ' Only the configured language is loaded for each assembly. The thread is then
            ' switched to it so that later Translate calls use it.
            languages.Add(Configuration.Language)
            Translation.InitAssemblyFrom(Translate._C("WIN.Core.dll"), languages)
            Translation.InitAssemblyFrom(Translate._C("WIN.Core.Types.dll"), languages)
            Translation.InitAssemblyFrom(Translate._C("WIN.Client.dll"), languages)
            Translation.InitAssemblyFrom(Translate._C("WIN.Connector.Client.dll"), languages)
            Translation.InitAssemblyFrom(Translate._C("WIN.Reporting.Controls.dll"), languages)
            Translation.InitAssemblyFrom(Translate._C("GARNELIA-WIN.exe"), languages)
            Translation.SetThreadLanguage(Configuration.Language)

            Log.Info(Translate._P("Kommandozeile ist '%1'", Environment.CommandLine))

            ' When a process id is given, startup waits for that process before the
            ' single-instance check runs.
            Startup = New StartupOptions(Environment.GetCommandLineArgs)
            If Startup.WaitForProcess <> 0 Then
                Log.Debug(Translate._P("Warte auf Prozessende von '%1'", CStr(Startup.WaitForProcess)))
                UtilOld.WaitForProcess(Startup.WaitForProcess, 10)
            End If

            ' A non-empty warning is appended between markers, so the caption becomes "<title>
            ' >>> <warning> <<<".
            Dim releaseText As String = Util.GetReleaseTypeWarning(False)
            If Not String.IsNullOrWhiteSpace(releaseText) Then
                gsMainWindowTitle &= If(releaseText = "", "", Translate._C("   >>> ") & releaseText & Translate._C(" <<<"))
            End If

            ' Unless NoRunCheck is set, a running instance with the same title ends this one. The
            ' compared title already includes any release suffix.
            If Not Startup.NoRunCheck Then
                If UtilOld.AppPrevInstance(True, gsMainWindowTitle) Then
                    Log.Info("Anwendung wird beendet, weil WIN bereits gestartet wurde")
                    Exit Sub
                End If
            End If

            'Modification  24.07.2008 Begin
            If Configuration.LogComm Then
                Log.Info("Der Diagnose- und Protokollmodus für die Kommunikation mit Master/Slave-Geräten ist aktiviert!")
                MsgBox(Translate._T("Der Diagnose- und Protokollmodus für die Kommunikation mit %master%/%slave% Geräten ist aktiviert!" & vbNewLine & vbNewLine & "Sie können den Protokollmodus in der Konfigurationsdatei %1 deaktivieren.", Configuration.DBINIPath), MsgBoxStyle.Information, gsAppTitle)
            End If
            'Modification  24.07.2008 End

            If Startup.Splash Then
                ' Shown and refreshed at once so it paints before the long database work below
                ' blocks the UI thread.
                gfSplash = New frmSplash
                With gfSplash
                    .Show()
                    .Refresh()
                End With
            End If

            'Datenbankkonfiguration prüfen und ggf. starten
            If Not Configuration.DbConfigured OrElse Configuration.RequireUpdateProcess Then
                Dim sParam As String = ""

                If Configuration.RequireUpdateProcess Then
                    sParam = Translate._C("--update")
                End If

                Try
                    Log.Info("Assistent für die Datenbankkonfiguration wird gestartet und GARNELIA-WIN wird beendet")
                    System.Diagnostics.Process.Start(Configuration.DBWizardExePath, sParam)
                Catch ex As Exception
                    If gfSplash IsNot Nothing Then
                        gfSplash.Close()
                    End If
                    MsgBox(Translate._T("Der Assistent für die Datenbankeinrichtung konnte nicht gestartet werden." & vbNewLine & vbNewLine & "Fehlerdetails: %1", ex.Message),
                           MsgBoxStyle.Exclamation, gsAppTitle)
                End Try

                Exit Sub
            End If

            ' Runs after the splash is shown, so CheckScreenSize closes the splash before its
            ' warning box.
            CheckScreenSize()

            Try
                ' Only a VersionConflictException is caught. It goes to
                ' ThrowStartupVersionConflictException, which always throws, so startup then ends
                ' in the generic Catch below.
                gService = New WinServiceClient(Configuration.Language, New GARNELIA.WIN.Service.ServiceExceptionHandler(Translate._T("Serverdienst")))
            Catch ex As VersionConflictException
                ThrowStartupVersionConflictException(ex)
            End Try

            ' Needs gService already assigned, because the application object is built from it.
            ConnectDB()
            If gDB Is Nothing Then
                If gfSplash IsNot Nothing Then
                    gfSplash.Close()
                End If
                Log.Warning("Die Datenbankverbindung konnte nicht hergestellt werden.")
                MsgBox(Translate._T("Die Datenbankverbindung konnte nicht hergestellt werden."), MsgBoxStyle.Exclamation, gsAppTitle)
                Exit Sub
            End If

            ' Needs the open gDB, because a valid reset writes the cleared password into the
            ' database.
            CheckConfigPasswordReset()

            ' On a mismatch CheckSameDatabase has already shown its message, so this block only
            ' closes the splash and leaves.
            If Not CheckSameDatabase() Then
                If gfSplash IsNot Nothing Then
                    gfSplash.Close()
                End If
                Exit Sub
            End If

            ' The event service is created only after the database checks have passed.
            gEventService = New WinEventServiceClient(Configuration.Language, New GARNELIA.WIN.Service.ServiceExceptionHandler(Translate._T("Serverdienst")))

            GARNELIA.WIN.Reporting.DbStorage.Register()

            gbAllSplashUnload = True

            Log.Debug("Hauptfenster wird geladen")
            gfMain = New MainForm
            gfMain.Text = gsMainWindowTitle

            ' The popup thread is started before the form runs and is always stopped in Finally,
            ' whether startup succeeds or fails.
            NotifyPopupFormHandler.StartThread()
            NotifyPopupHandler.LoadConfig()
            NotifyPopupHandler.InitializeCurrentSlaveState(gService)

            Log.Debug("Setze DevExpress WindowsFormsSettings.PreferredDateTimeCulture auf Current UI Thread")
            WindowsFormsSettings.PreferredDateTimeCulture = DateTimeCulture.CurrentUICulture

            Log.Debug("TransparentFormHandlers für Leitstand initialisieren")
            UtilOld.GenerateShapeArrays()

            Log.Debug("Hauptfenster wird angezeigt")
            ' Blocks until the main form closes. Cleanup then continues in Finally.
            System.Windows.Forms.Application.Run(gfMain)

            Log.Info("Hauptfenster wurde geschlossen")
        Catch ex As UserAbortException
            'Nicht mit MsgBox weiterleiten, sonst werden evtl. Datenbankverbindungen nicht 
            Log.Info("Eine UserAbortException ist aufgetreten, WIN wird beendet")
        Catch ex As Exception
            Log.Error("Unbehandelter Fehler in Sub WMain()")
            ' Rethrown unchanged, keeping the stack trace. Finally still releases every resource
            ' first.
            Throw
        Finally
            'NotifyPopup-Thread anhalten
            NotifyPopupFormHandler.StopThread()
            'Main-Splash entfernen
            If gfSplash IsNot Nothing Then
                Log.Debug("Splash wird geschlossen")
                gfSplash.Close()
                gfSplash = Nothing
            End If
            'Hauptfenster entladen
            If gfMain IsNot Nothing Then
                Log.Debug("Hauptfenster wird entladen (.Close())")
                ' The connector event listener is closed before the form itself.
                gfMain.CloseConnectorEventListener()
                gfMain.Close()
                gfMain = Nothing
            End If
            ' The database is closed only after the form is gone, so the form cannot lose it while
            ' closing.
            DisconnectDB()

            'gService soll bei laufenden Verarbeitungen nicht sofort beendet werden
            If gEventService IsNot Nothing Then
                gEventService.Close()
                gEventService = Nothing
            End If
            If gService IsNot Nothing Then
                ' Logout runs only on a live connection. A UserAbortException during logout or
                ' close is ignored so that shutdown continues.
                If gService.Connected Then
                    Try
                        gService.Logout()
                        gService.Close()
                    Catch ex As UserAbortException
                    End Try
                End If
                gService = Nothing
            End If

            Log.Info("Logdatei wird geschlossen (Ende von VMain() )")
            ' Closed last so every shutdown step above is still recorded.
            Log.Close()
        End Try
    End Sub

    ''' <summary>
    '''  Prüft, ob die GARNELIA-WIN Mindestanforderungen erfüllt sind (Bildschirmauflösung)
    ''' </summary>
    ''' <remarks>26.04.2012</remarks>
    Public Sub CheckScreenSize()
        ' Meeting the minimum resets the flag, so the warning appears again if the resolution
        ' later drops.
        If Drawing.Util.IsMinScreenSize() Then
            Configuration.ResolutionWarningShowed = False
        Else
            Dim rect As Rectangle = Drawing.Util.GetScreenSize()
            Log.Warning(Translate._P("Achtung: Die eingestellte Auflösung von %1x%2 unterschreitet die Mindestanforderungen für GARNELIA-WIN von %3x%4.", CStr(rect.Width), CStr(rect.Height), CStr(Configuration.DEFAULT_MIN_SCREEN_SIZE.Width), CStr(Configuration.DEFAULT_MIN_SCREEN_SIZE.Height)))

            ' Too small a resolution is logged on every start, but the dialog is shown only once
            ' until the flag is reset.
            If Not Configuration.ResolutionWarningShowed Then
                If gfSplash IsNot Nothing Then
                    gfSplash.Close()
                End If

                MsgBox(Translate._T("Hinweis: Sie haben eine Auflösung von %1x%2 eingestellt." & vbNewLine &
                               "GARNELIA-WIN erfordert eine Mindestauflösung von %3x%4.",
                                CStr(rect.Width), CStr(rect.Height), CStr(Configuration.DEFAULT_MIN_SCREEN_SIZE.Width), CStr(Configuration.DEFAULT_MIN_SCREEN_SIZE.Height)),
                                MsgBoxStyle.Exclamation, gsAppTitle)

                Configuration.ResolutionWarningShowed = True
            End If
        End If
    End Sub

    ''' <summary>
    '''  Prüft, ob das Konfig.-Passwort zurückgesetzt werden soll
    ''' </summary>
    ''' <remarks>26.04.2012</remarks>
    Private Sub CheckConfigPasswordReset()
        ' The reset happens only if a desktop file exists, is exactly 17 bytes long, can be read,
        ' and its MD5 matches the expected signature. Each failed condition is logged and ends the
        ' check.
        Log.Debug("Prüfe Passwort-Reset")

        'Abfrage, ob WIN-Datei mit dem Zugangverhinderer auf dem Desktop exisitiert (bei Bedarf neues Setup installieren)
        Dim sFile As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' Appends a trailing backslash if it is missing, so the file name can be concatenated
        ' directly.
        If Right(sFile, 1) <> "\" Then
            sFile &= "\"
        End If
        Dim sFileConfirm As String = sFile & Translate._C("garnelia-rp.dat")
        If Not File.Exists(sFileConfirm) Then
            Log.Debug(Translate._P("Die Konfiguration wird nicht zurückgesetzt, weil die Datei '%1' nicht existiert.", sFileConfirm))
            Exit Sub
        End If
        Dim oFileSize As FileInfo = New FileInfo(sFileConfirm)
        ' The size is checked before reading, so files of any other length are never read.
        If oFileSize.Length <> 17 Then
            Log.Debug(Translate._P("Die Konfiguration wird nicht zurückgesetzt, weil die Datei '%1' nicht die passende Größe hat.", sFileConfirm))
            Exit Sub
        End If

        Dim encCode As String
        Try
            encCode = File.ReadAllText(sFileConfirm)
        Catch ex As Exception
            Log.Debug(Translate._P("Die Konfiguration wird nicht zurückgesetzt, weil die Datei '%1' nicht gelesen werden kann.", sFileConfirm))
            Exit Sub
        End Try
        ' The file contents are hashed with MD5 and compared as strings with the expected
        ' signature constant.
        If Encryption.md5(encCode) <> Translate._C("$$_$$") Then
            Log.Debug(Translate._P("Die Konfiguration wird nicht zurückgesetzt, weil die Datei '%1' nicht die korrekte Signatur hat.", sFileConfirm))
            Exit Sub
        End If

        Log.Warning("Das Passwort für den Einstellungen-Dialog wurde erfolgreich zurückgesetzt")

        ConfigurationOld.SetConfigPassword(gDB, "")
        ' The file is deleted after the reset so that the next start does not repeat it.
        File.Delete(sFile & Translate._C("garnelia-rp.dat"))
    End Sub

    Public Function GetDBObject() As SqlDatabase
        ' Convenience overload whose exception handler is labelled as the database service.
        Return GetDBObject(New GARNELIA.WIN.Service.ServiceExceptionHandler(Translate._T("Datenbank-Dienst")))
    End Function

    Public Function GetDBObject(ByVal exceptionHandler As IServiceExceptionHandler) As SqlDatabase
        ' A missing config file raises FileNotFoundException, which neither this function nor
        ' ConnectDB catches.
        Dim db As New SqlDatabase(exceptionHandler)

        'Strikte Prüfung der Konfig
        If Not File.Exists(Configuration.DBConfigPath) Then
            Throw New FileNotFoundException(Translate._T("Die Datenbank-Konfigurationsdatei '%1' wurde nicht gefunden.", Configuration.DBConfigPath), Configuration.DBConfigPath)
        End If

        Log.Debug("Neue Datenbankverbindung aufbauen")

        Dim info As DbConnectionInfo = Configuration.GetDbConnectInfo()

        Log.Debug(Translate._P("Server: %1", info.Server))
        Log.Debug(Translate._P("Instanz: %1", info.Instance))
        Log.Debug(Translate._P("Datenbank: %1", info.Database))
        Log.Debug(Translate._P("Benutzer: %1", info.Username))

        Try
            'Hinweis: Diese Ausgabe kann dazu führen, dass GARNELIA-WIN über ca. 2 Minuten einfriert, 
            'wenn das Server-Objekt per VPN verbunden ist
            Log.Debug("Datenbankverbindung wird hergestellt")
            ' Only ConnectException is turned into a Nothing result; other exceptions propagate.
            ' The handler is switched off after a successful open, and ConnectDB switches it back
            ' on for gDB.
            db.Open(info.ServerWithInstance, info.Database, info.Username, info.Password)
            db.EnableExceptionHandler = False
        Catch ex As ConnectException
            Log.Error("Die Datenbankverbindung konnte nicht hergestellt werden", ex)
            db = Nothing
        End Try

        Return db
    End Function

    Public Sub SetXPOConnectionString()
        Log.Debug("XPO Connection String setzen")
        Dim info As DbConnectionInfo = Configuration.GetDbConnectInfo()
        ' Uses the same connection info as GetDBObject, prefixed with the XPO provider for SQL
        ' Server.
        Dim sConnection As String = SqlDatabase.GetConnectionString(info.ServerWithInstance, info.Database, info.Username, info.Password)
        DevExpress.Xpo.XpoDefault.ConnectionString = Translate._C("XpoProvider=MSSqlServer;") & sConnection
    End Sub

    ''' <summary>
    '''  Datenbankverbindung öffnen
    ''' </summary>
    Public Sub ConnectDB()
        ' Disconnects first, so a repeated call replaces the previous connection and application
        ' object.
        DisconnectDB()
        gDB = GetDBObject()

        If Not gDB Is Nothing Then
            gDB.EnableExceptionHandler = True
            gApp = New DB.Application(gDB, gService)

            ' The XPO connection string is set only after a successful connection.
            SetXPOConnectionString()
        End If
    End Sub

    ''' <summary>
    '''  Datenbank nicht mehr verwenden
    ''' </summary>
    Public Sub DisconnectDB()
        Log.Debug("Detenbankverbindungen schließen")

        Log.Debug("DevExpress XPO schließen")
        ' The XPO default session is disconnected every time, even when it was never connected.
        DevExpress.Xpo.XpoDefault.Session.Disconnect()

        ' gApp is dropped before gDB is closed, because it was built on that connection.
        If Not gApp Is Nothing Then
            gApp = Nothing
        End If

        If Not gDB Is Nothing Then
            Log.Debug("Datenbank schließen")
            gDB.Close()
            gDB = Nothing
        End If
    End Sub

    Private Function CheckSameDatabase() As Boolean
        ' Closes the splash before its message and returns False, and WMain then ends startup.
        If Not IsSameServiceDatabase() Then
            Log.Error("Achtung: Service und Datenbankverbindung haben eine unterschiedliche Datenbank-Id zurückgeliefert")

            If gfSplash IsNot Nothing Then
                gfSplash.Close()
            End If
            MsgBox(Translate._T("Die Datenbankverbindung auf diesem Arbeitsplatz unterscheidet sich von der Datenbankverbindung des Serverdienst. Für einen fehlerfreien Betrieb muss dieser Arbeitsplatz und der Serverdienst die gleiche Datenbank verwenden." & vbNewLine &
                           vbNewLine & "Bitte korrigieren Sie die Konfiguration der Datenbankverbindung auf diesem Arbeitsplatz."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Nothing)
            Return False
        End If

        Return True
    End Function

    Private Function IsSameServiceDatabase() As Boolean
        Dim serviceId, databaseId As String
        ' Up to five attempts. After each mismatch there is a random pause of 0 to 200 ms; for
        ' example, Rnd 0.437 gives CInt(87.4) = 87 ms.
        For i = 1 To 5
            serviceId = gService.CreateDatabaseId
            ' Reads the id from the setting row with the lowest Id. The comparison below is plain
            ' string equality, so any difference, including case, counts as a mismatch.
            databaseId = gDB.GetSqlResult(Translate._C("SELECT TOP 1 [databaseId] FROM [setting] ORDER BY [Id] ASC"), "")

            If serviceId = databaseId Then
                Return True
            End If

            Log.Warning(Translate._P("Achtung: Service und Datenbankverbindung haben eine unterschiedliche Datenbank-Id zurückgeliefert (%1. Versuch)", CStr(i)))
            Threading.Thread.Sleep(CInt(200 * Rnd()))
        Next

        Return False
    End Function

    ''' <summary>
    ''' True only when the database and service are connected and no reconnect dialog is visible.
    ''' OrElse short-circuits, so a Nothing object is never dereferenced.
    ''' </summary>
    Public Function IsDbAndServiceConnected() As Boolean
        If gDB Is Nothing OrElse Not gDB.Connected Then
            Return False
        ElseIf gService Is Nothing OrElse Not gService.Connected Then
            Return False
        ElseIf ServiceExceptionHandler.ReconnectDialogVisible Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Always ends by throwing. It rethrows the original exception when that already names a
    ''' required revision or when the database cannot supply one. Otherwise it throws a new
    ''' exception built from appRevision.
    ''' </summary>
    Private Sub ThrowStartupVersionConflictException(ByVal ex As VersionConflictException)
        Dim db As SqlDatabase = Nothing
        Try
            'Wenn die Required App-Revision gegeben ist, können wir hier gleich die VersionConflictException werfen
            If Not String.IsNullOrEmpty(ex.RequiredAppRevision) Then
                ' Capture(ex).Throw() rethrows the original exception with its stack trace intact.
                ExceptionDispatchInfo.Capture(ex).Throw()
            End If

            'Ansonsten holen wir die Information aus der Datenbank
            db = GetDBObject()

            ' Any failure to read the revision falls back to the original exception.
            If db Is Nothing Then
                ExceptionDispatchInfo.Capture(ex).Throw()
            End If

            ' Schemas without the appRevision column also fall back to the original exception.
            If Not db.SchemaTool.ColumnExists(Translate._C("setting"), Translate._C("appRevision")) Then
                ExceptionDispatchInfo.Capture(ex).Throw()
            End If

            ' There is no ORDER BY, so whichever row the server returns first supplies the
            ' revision.
            Dim appRevision As String = db.GetSqlResult(Translate._C("SELECT [appRevision] FROM [setting]"), "")
            If String.IsNullOrWhiteSpace(appRevision) Then
                ExceptionDispatchInfo.Capture(ex).Throw()
            End If

            Throw VersionConflictException.Create(appRevision)
        Finally
            ' The temporary connection is always closed here, since every path through the Try
            ' leaves by an exception.
            If db IsNot Nothing Then
                db.Close()
                db = Nothing
            End If
        End Try
    End Sub

#End Region

End Module
