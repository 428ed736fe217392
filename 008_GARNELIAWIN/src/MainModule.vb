' Starts the desktop application by reading the command-line arguments and setting up exception
' handling, configuration and logging. It then checks the framework license and loads translations
' for the configured language. A named system mutex lets only one instance run; once it is
' acquired, an AppContext runs the message loop and receives the silent-start flag. Configuration
' must be initialized before the log options are built, because they read its directory and
' retention limits.
Imports System.Threading
Imports DevExpress.LookAndFeel
Imports DevExpress.UserSkins
Imports DevExpress.Skins
Imports DevExpress.XtraEditors
Imports GARNELIA.CORE

''' <summary>
''' Einstiegspunkt des Programms
''' </summary>
Friend Module MainModule
    <STAThread()>
    Public Sub Main()
        Dim arr As String() = Environment.GetCommandLineArgs()
        ' Debug logging stays off unless the build defines DEBUG; file logging follows the
        ' configured level instead.
        Dim logLevelDebug As LogLevel = LogLevel.DeactivateLogging ' default Debug-Log Deaktiviert

#If DEBUG Then
        logLevelDebug = LogLevel.Debug
#End If

        ' The first entry of the argument array is the executable path, so only a later argument
        ' can set the silent flag, which is handed to AppContext.
        Dim startSilent As Boolean = arr.Contains(_C("-s"))
        ExceptionHandler.Initialize(ExceptionHandlingAction.Default)

        Application.SetCompatibleTextRenderingDefault(False)

        Configuration.Initialize(ConfigurationMode.Default)

        'Init Log
        Dim opt As New LogOptions With {.AppName = "WINtoApplication - GARNELIA Signaltechnik GmbH + Co. KG",
                                        .Directory = Configuration.LogDirectory,
                                        .DebugLogLevel = logLevelDebug,
                                        .ConsoleLogLevel = LogLevel.DeactivateLogging,
                                        .FileLogLevel = Configuration.LogLevel,
                                        .FilenamePrefix = _C("WINtoApplication"),
                                        .MaxDays = Configuration.LogDays,
                                        .MaxLogCount = Configuration.LogCount,
                                        .LogSize = Configuration.LogSize}

        Log.Open(opt)
        Log.Cleanup(opt)
        Log.Info("WINtoApplication gestartet")

        ' Enable visual styles
        Application.EnableVisualStyles()

        ' A missing license ends the program before translations load and before the mutex is
        ' taken.
        If Not Softwork.Util.CheckLicense() Then
            Dim txt As String = _NT("Interner Fehler: Die Lizenz für den Softwork Framework wurde nicht gefunden." &
                vbCrLf &
                "Bitte installieren Sie die Anwendung neu.")
            Call MsgBox(txt, MsgBoxStyle.Exclamation, "WINtoApplication - GARNELIA Signaltechnik GmbH + Co. KG")
            Exit Sub
        End If

        Log.Info(_P("Verwende Spracheinstellung %1", Configuration.Language))

        Dim lstLanguages As List(Of String) = New List(Of String)
        lstLanguages.Add(Configuration.Language)

        ' Each assembly loads translations only for the one configured language, and the thread
        ' language is set after all four are loaded.
        Translation.InitAssemblyFrom(_C("WIN.Core.dll"), lstLanguages)
        Translation.InitAssemblyFrom(_C("WIN.Core.Types.dll"), lstLanguages)
        Translation.InitAssemblyFrom(_C("WIN.Client.dll"), lstLanguages)
        Translation.InitAssemblyFrom(_C("WINtoApplication.exe"), lstLanguages)
        Translation.SetThreadLanguage(Configuration.Language)

        Using mtx As New Mutex(False, "738D0A81-863A-4E16-9EE1-6B435691F87E")

            ' A timeout of zero makes a second instance fail at once instead of waiting for the
            ' first to exit.
            If Not mtx.WaitOne(0, False) Then
                Log.Error("Anwendung wird bereits ausgeführt -> ABBRUCH")
                MsgBox(_T("Die Anwendung wird bereits ausgeführt und kann nicht mehrfach gestartet werden."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Nothing)
                Exit Sub
            End If
            Log.Debug("Setze DevExpress WindowsFormsSettings.PreferredDateTimeCulture auf Current UI Thread")
            ' This is set before AppContext exists, so date editors created later use the UI
            ' culture.
            DevExpress.XtraEditors.WindowsFormsSettings.PreferredDateTimeCulture = DevExpress.XtraEditors.DateTimeCulture.CurrentUICulture
            Log.Info("Mutex-Prüfung OK, Anwendung wird gestartet")

            ' The mutex stays held while Run blocks, and the context is disposed before the mutex
            ' when the loop ends.
            Using windowApp As New AppContext(startSilent)
                Application.Run(windowApp)
            End Using

        End Using
    End Sub
End Module
