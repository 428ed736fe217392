' Starts the administration console. Main installs the exception handler, sets text rendering,
' loads configuration and hands over to WMain. WMain checks the license, opens logging, applies
' skins and translations, then runs a series of gates before showing MainForm. These gates cover
' database setup, server hosting and screen size. Every exit path from WMain, including the early
' Returns, passes through its Finally block, which closes the main form if it was created and
' closes the log. CheckScreenSize reads and updates a configuration flag so the resolution message
' box does not reappear on every start.
Imports System.IO
Imports System.ComponentModel
Imports GARNELIA.WIN.IO
Imports GARNELIA.WIN.Windows
Imports GARNELIA.WIN.Drawing
Imports GARNELIA.WIN.Enumerations
Imports DevExpress.LookAndFeel

Imports LogLevel = GARNELIA.WIN.Enumerations.LogLevel

Module MainModule

  ''' <summary>
  ''' Empty until Main fills it from the product name. It is used as the caption of every message
  ''' box in this module.
  ''' </summary>
  Public Property ApplicationName As String = ""

  ''' <summary>
  ''' Order matters here: the compatible text rendering default must be set before any form or
  ''' control is created, and Configuration must be initialized before WMain reads its log, language
  ''' and database settings.
  ''' </summary>
  Sub Main()
    ' Use the application exception handler
    ExceptionHandler.Initialize(ExceptionHandlingAction.Default)

    ' Use GDI renderer, otherwise we cannoth handle it properly with Virtual Desktops
    Application.SetCompatibleTextRenderingDefault( False )

    ' Command line parameters
    '  Set config file/path, use default inst root path as this
    '  will be called by the Setup program
    Configuration.Initialize(ConfigurationMode.Default)

    ' Application Name
    ApplicationName = Application.ProductName

    ' Set Windows XP Style
    Application.EnableVisualStyles()

    ' Start application
    WMain()

  End Sub

  Private Sub WMain()
    ' Application version and default logfolder
    Dim debugLevel As LogLevel = Enumerations.LogLevel.None
    Dim cultures As New List(Of String)
    ' Stays Nothing unless the constructor below succeeds, so the Finally block only closes a form
    ' that exists.
    Dim mainFrm As MainForm = Nothing

    Try
      ' Check license file
      If Not Softwork.Util.CheckLicense() Then
        MsgBox( _
        Translate._NT("Interner Fehler: Die Lizenz für den Softwork Framework wurde nicht gefunden." & vbNewLine & _
                       "Bitte installieren Sie die Anwendung neu."), _
                       MsgBoxStyle.Exclamation, ApplicationName)
        Return
      End If

      Dim title As String = Translate._NT("GARNELIA-WIN Administrationskonsole Version %1", _
                                          Util.GetAppVersion())
      ' Console logging is off and debug logging uses debugLevel, which is None. File level,
      ' directory, size and retention all come from Configuration.
      Dim logopt As Logging.LogOptions = New Logging.LogOptions With { _
                                            .AppName = title, _
                                            .ConsoleLogLevel = LogLevel.None, _
                                            .DebugLogLevel = debugLevel, _
                                            .Directory = Configuration.LogDirectory, _
                                            .FileLogLevel = Configuration.LogLevel, _
                                            .FilenamePrefix = "GARNELIA-WIN-Admin", _
                                            .LogSize = Configuration.LogSize, _
                                            .MaxDays = Configuration.LogDays, _
                                            .MaxLogCount = Configuration.LogCount}
      ' Open logging
      Log.Open(logopt)
      ' Cleanup old logfiles
      Log.Cleanup(logopt)

      ' Skins
      Log.Debug("Skins aktivieren für DevExpress-Forms")
      ' Skins are registered and enabled before any form is constructed, so MainForm picks them up
      ' when it is created.
      DevExpress.UserSkins.BonusSkins.Register()
      UserLookAndFeel.Default.SkinName = "Office 2013"
      DevExpress.Skins.SkinManager.EnableFormSkins()
      DevExpress.Skins.SkinManager.EnableMdiFormSkins()
      DevExpress.XtraEditors.WindowsFormsSettings.AllowDefaultSvgImages = DevExpress.Utils.DefaultBoolean.False

      ' Translation
      Log.Info(Translate._P("Verwende Spracheinstellung %1", Configuration.Language))
      ' Only the configured language goes into the list, so each assembly below loads translations
      ' for that one culture.
      cultures.Add(Configuration.Language)
      Translation.InitAssemblyFrom(Translate._C("WIN.Core.dll"), cultures)
      Translation.InitAssemblyFrom(Translate._C("WIN.Core.Types.dll"), cultures)
      Translation.InitAssemblyFrom(Translate._C("Admin.exe"), cultures)
      Translation.SetThreadLanguage(Configuration.Language)

      ' An unconfigured database or a pending update hands control to the setup wizard and ends
      ' the console. With a configured database that needs an update, switches becomes "--update".
      ' Without a database, switches stays empty.
      If Not Configuration.DbConfigured OrElse Configuration.RequireUpdateProcess Then
        Dim switches As String = ""
        If Configuration.RequireUpdateProcess Then
          switches = Translate._C("--update")
        End If

        Try
          Log.Info("Assistent für die Datenbankkonfiguration wird gestartet und GARNELIA-WIN wird beendet")
          Process.Start(Configuration.DBWizardExePath, switches)
          Return
        Catch ex As Win32Exception
          MsgBox(Translate._T("Der Assistent für die Datenbankeinrichtung konnte nicht gestartet werden." & vbNewLine & vbNewLine & _
                              "Fehlerdetails: %1", ex.Message), _
                              MsgBoxStyle.Exclamation, ApplicationName)
          Return
        End Try
      End If

      ' This is a hosting check, not a permission check: the console refuses to run where the
      ' configuration has service hosting disabled.
      If Not Configuration.WinServiceHostingEnabled Then
        MsgBox(Translate._T("Die GARNELIA-WIN Administrationskonsole ist nur auf dem GARNELIA-WIN Server verfügbar."), _
               MsgBoxStyle.Exclamation, ApplicationName)
        Return
      End If

      CheckScreenSize()

      Log.Debug("Setze DevExpress WindowsFormsSettings.PreferredDateTimeCulture auf Current UI Thread")
      ' Date editors take the current UI culture, which is read after the thread language was set
      ' above.
      DevExpress.XtraEditors.WindowsFormsSettings.PreferredDateTimeCulture = DevExpress.XtraEditors.DateTimeCulture.CurrentUICulture

      Log.Debug("Hauptfenster wird geladen")
      mainFrm = New MainForm()

      Log.Debug("Hauptfenster wird angezeigt")
      ' Blocks until the main form closes.
      Application.Run(mainFrm)

      Log.Info("Hauptfenster wurde geschlossen")
    Finally
      If mainFrm IsNot Nothing Then
        Log.Debug("Hauptfenster wird entladen (.Close())")
        mainFrm.Close()
        mainFrm = Nothing
      End If

      Log.Info("Logdatei wird geschlossen (Ende von VMain() )")
      Log.Close()
    End Try
  End Sub

  ''' <summary>
  ''' The warning is logged on every start below the minimum, but the message box appears only once.
  ''' For example, a first start below the minimum shows the box and sets the flag. A second start
  ''' below the minimum only logs. A start at full size clears the flag, so a later drop shows the
  ''' box again.
  ''' </summary>
  Public Sub CheckScreenSize()
    If Not Drawing.Util.IsMinScreenSize() Then
      Dim screenSize As Rectangle = Drawing.Util.GetScreenSize()

      Log.Warning(Translate._P("Achtung: Die eingestellte Auflösung von %1x%2 unterschreitet die Mindestanforderungen für GARNELIA-WIN von %3x%4.", _
                               screenSize.Width, screenSize.Height, _
                               Configuration.DEFAULT_MIN_SCREEN_SIZE.Width, _
                               Configuration.DEFAULT_MIN_SCREEN_SIZE.Height))

      If Not Configuration.ResolutionWarningShowed Then
        MsgBox( _
          Translate._T("Hinweis: Sie haben eine Auflösung von %1x%2 eingestellt." & vbNewLine & _
                       "GARNELIA-WIN erfordert eine Mindestauflösung von %3x%4.", _
                       screenSize.Width, screenSize.Height, Configuration.DEFAULT_MIN_SCREEN_SIZE.Width, _
                       Configuration.DEFAULT_MIN_SCREEN_SIZE.Height), _
          MsgBoxStyle.Exclamation, ApplicationName)

        Configuration.ResolutionWarningShowed = True
      End If
    Else
      Configuration.ResolutionWarningShowed = False
    End If
  End Sub

End Module
