' Starts the database wizard. Main sets up error handling, configuration and logging and checks
' the data and temp directories. VMain then checks the license, loads translations for the chosen
' language, reads the command line into Startup and runs the main form. GetFrontendLanguage picks
' that language from the INI files, the registry or the system culture. gsAppTitle captions every
' message box shown here. Configuration must be initialized before any of its paths or log
' settings are read.
Imports WIN.PreSetup.Core
Imports DevExpress.XtraEditors
Imports GARNELIA.WIN.Utils
Imports GARNELIA.WIN.Drawing
Imports System.Globalization
Imports GARNELIA.WIN.Install

Module MainModule

    ''' <summary>
    ''' Caption for every message box here; it is set from the product name in Main before the first
    ''' one appears.
    ''' </summary>
    Public gsAppTitle As String = ""
    ''' <summary>
    ''' Starts as "de"; VMain replaces it with the result of GetFrontendLanguage, which is always
    ''' "de", "en" or "fr".
    ''' </summary>
    Public gsFrontendLanguage As String = Translate._C("de")

    ''' <summary>
    ''' Filled in VMain from the command-line arguments; its Update flag is cleared there when no
    ''' database is configured.
    ''' </summary>
    Public Startup As DBWizardStartupOptions

#Region "Eigener Code"
    Public Sub Main()
        Dim nLogLevelDebug As LogLevel = LogLevel.None

        ExceptionHandler.Initialize(ExceptionHandlingAction.TermApp)

        System.Windows.Forms.Application.EnableVisualStyles()

        ' Must come before the log options, which read the directory, level, size and retention
        ' limits from Configuration.
        Configuration.Initialize(ConfigurationMode.Default)

        gsAppTitle = System.Windows.Forms.Application.ProductName

        Dim sAppName As String = Translate._NT("GARNELIA-WIN DB-Wizard Version %1", Util.GetAppVersion())

        Dim opt As New LogOptions
        With opt
            .AppName = sAppName
            .ConsoleLogLevel = LogLevel.None
            .DebugLogLevel = nLogLevelDebug
            .Directory = Configuration.LogDirectory
            .FileLogLevel = Configuration.LogLevel
            .FilenamePrefix = "GARNELIA-WIN-DbWizard"
            .LogSize = Configuration.LogSize
            .MaxDays = Configuration.LogDays
            .MaxLogCount = Configuration.LogCount
        End With

        Log.Open(opt)
        Log.Cleanup(opt)

        If Not System.IO.Directory.Exists(Configuration.ProgramDataDir) Then
            ' Thread-abort exceptions are left uncaught; any other failure shows the message and
            ' ends the program.
            Try
                System.IO.Directory.CreateDirectory(Configuration.ProgramDataDir)
            Catch ex As Exception When Not Util.IsThreadAbortException(ex)
                ' German and English text appear together because _NT does not translate and
                ' translations are only loaded later in VMain.
                GlobalFunctions.MsgBox(Translate._NT("Das Datenverzeichnis '%1' konnte nicht erstellt werden." & vbCrLf & "The data directory '%1' cannot be created", Configuration.ProgramDataDir), MsgBoxStyle.Critical, gsAppTitle)
                Exit Sub
            End Try
        End If

        ' The temp directory is only checked, not created; if it is missing the program ends here.
        If Not IO.Directory.Exists(Configuration.TempDir) Then
            GlobalFunctions.MsgBox(Translate._NT("Systemfehler:" & vbCrLf & _
                            "Das temporäre Verzeichnis %1 existiert nicht." & vbCrLf & vbCrLf & _
                            "GARNELIA-WIN wird beendet!", Configuration.TempDir), MsgBoxStyle.Critical, gsAppTitle)
            Exit Sub
        End If

        VMain()
    End Sub

    Sub VMain()

        ' Runs before any translation is loaded, so its message appears in German as written.
        If Not Softwork.Util.CheckLicense() Then
            GlobalFunctions.MsgBox(Translate._NT("Interner Fehler: Die Lizenz für den Softwork Framework wurde nicht gefunden." & vbCrLf & _
                            "Bitte installieren Sie die Anwendung neu."), MsgBoxStyle.Exclamation, gsAppTitle)
            Exit Sub
        End If

        Dim languages As List(Of String) = New List(Of String)

        gsFrontendLanguage = GetFrontendLanguage()

        languages.Add(gsFrontendLanguage)

        Translation.InitAssemblyFrom(Translate._C("WIN.Core.dll"), languages)
        Translation.InitAssemblyFrom(Translate._C("WIN.Core.Types.dll"), languages)
        Translation.InitAssemblyFrom(Translate._C("WIN.PreSetup.Core.dll"), languages)
        Translation.InitAssemblyFrom(Translate._C("DB-Wizard.exe"), languages)

        Translation.SetThreadLanguage(gsFrontendLanguage)
        Startup = New DBWizardStartupOptions(Environment.GetCommandLineArgs())

        ' An update run needs a configured database; otherwise it falls back to a normal run, and
        ' this must happen before GetInstallOptions reads Startup.
        If Startup.Update Then
            If Not Configuration.DbConfigured Then
                Startup.Update = False
            End If
        End If

        ' Only warns; a small screen does not stop the wizard.
        CheckScreenSize()

        Dim Options As InstallOptions = InstallOptionsHandler.GetInstallOptions(Startup)

        ' Non-final releases ask for confirmation with No as the default button; any answer but
        ' Yes ends the program.
        If Configuration.GetReleaseType() <> ReleaseType.Final _
            AndAlso GlobalFunctions.MsgBox(Translate._T("Beachten Sie folgenden Hinweis für diese Programmversion:" & vbCrLf & vbCrLf & _
                                                        "%1" & vbCrLf & vbCrLf & _
                                                        "Möchten Sie fortfahren?", Util.GetReleaseTypeWarning(True)), _
                                        MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Nothing) <> DialogResult.Yes Then
            Exit Sub
        End If

        Log.Debug("Setze DevExpress WindowsFormsSettings.PreferredDateTimeCulture auf Current UI Thread")
        WindowsFormsSettings.PreferredDateTimeCulture = DateTimeCulture.CurrentUICulture

        System.Windows.Forms.Application.Run(New frmMain(Options))
    End Sub

    ''' <summary>
    ''' Sources are tried in this order: user INI, database INI, machine registry key, user registry
    ''' key, then the system culture. Only the exact spellings DE/de, EN/en and FR/fr are accepted
    ''' from the INI files, so "Fr" yields "en" and the registry is never read.
    ''' </summary>
    Private Function GetFrontendLanguage() As String
        Dim Lang As String = INI.GetValue(Configuration.UserConfigPath, Translate._C("Settings"), Translate._C("Language"), "")
        If Lang = "" Then
            Lang = INI.GetValue(Configuration.DBINIPath, Translate._C("Settings"), Translate._C("Language"), "")
        End If
        Log.Debug(Translate._P("Spracheinstellung in INI-Datei: %1", Lang))

        If (Lang = Translate._C("DE")) Or _
            (Lang = Translate._C("EN")) Or _
            (Lang = Translate._C("FR")) Or _
            (Lang = Translate._C("de")) Or _
            (Lang = Translate._C("en")) Or _
            (Lang = Translate._C("fr")) Then
            Return Lang.ToLowerInvariant()
        ElseIf (Lang <> "") Then
            Return Translate._C("en")
        End If

        Dim Result As String
        ' Reading Registry to get set Language of mfc Frontend
        Lang = Microsoft.Win32.Registry.GetValue(Translate._C("HKEY_LOCAL_MACHINE\Software\GARNELIA-WIN-3.0"), _
                                  Translate._C("Language"), "")
        Log.Debug(Translate._P("Spracheinstellung in HKEY_LOCAL_MACHINE: %1", Lang))
        If Lang = "" Then
            Lang = Microsoft.Win32.Registry.GetValue(Translate._C("HKEY_CURRENT_USER\Software\GARNELIA-WIN-3.0"), _
                                      Translate._C("Language"), "")
            Log.Debug(Translate._P("Spracheinstellung in HKEY_CURRENT_USER: %1", Lang))
        End If

        If Lang <> "" Then
            ' A registry value of "1031" gives "de", "1036" gives "fr", and any other value, for
            ' example "1033", gives "en".
            If (Lang = Translate._C("1031")) Then
                Result = Translate._C("de")
            ElseIf (Lang = Translate._C("1036")) Then
                Result = Translate._C("fr")
            Else
                Result = Translate._C("en")
            End If
        Else
            Log.Debug("Keine Spracheinstellung gespeichert, nutze Systemsprache")
            ' Upper-cased before comparing, so a culture such as de-AT yields "DE" and then "de";
            ' any other language gives "en".
            Dim sCurrentLang As String = CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToUpperInvariant()
            If (sCurrentLang = Translate._C("DE")) Then
                Result = Translate._C("de")
            ElseIf (sCurrentLang = Translate._C("FR")) Then
                Result = Translate._C("fr")
            Else
                Result = Translate._C("en")
            End If
        End If

        Return Result
    End Function

    Public Sub CheckScreenSize()
        If Not GARNELIA.WIN.Drawing.Util.IsMinScreenSize() Then
            Dim size As Rectangle = GARNELIA.WIN.Drawing.Util.GetScreenSize

            Log.Warning(Translate._P("Achtung: Die eingestellte Auflösung von %1x%2 unterschreitet die Mindestanforderungen für GARNELIA-WIN von %3x%4.", _
                                     size.Width, size.Height, Configuration.DEFAULT_MIN_SCREEN_SIZE.Width, Configuration.DEFAULT_MIN_SCREEN_SIZE.Height))
            GlobalFunctions.MsgBox(Translate._T("Hinweis: Sie haben eine Auflösung von %1x%2 eingestellt." & vbCrLf &
                                                "GARNELIA-WIN erfordert eine Mindestauflösung von %3x%4.",
                                                size.Width, size.Height,
                                                Configuration.DEFAULT_MIN_SCREEN_SIZE.Width,
                                                Configuration.DEFAULT_MIN_SCREEN_SIZE.Height), MsgBoxStyle.Exclamation, gsAppTitle)
        End If
    End Sub

#End Region

End Module
