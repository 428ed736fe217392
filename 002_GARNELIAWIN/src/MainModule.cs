/*
 * Entry point of the silent client setup. It initializes configuration and translations, opens the
 * log, parses the command line and runs either the install or the uninstall path. Both paths hand
 * the same SilentSetupLogWriter and SilentSetupStatusReporter to the Install handlers. Success
 * ends the process with exit code 0, and every logged failure ends it with 18, including a missing
 * mode flag. RunInstall reads the XML config, runs the installer, then writes INI values and
 * creates or removes the autostart shortcut, in that order.
 */
using System;
using System.Collections.Generic;

namespace GARNELIA.WIN
{
    internal static class MainModule
    {
        private const string MSG_ERROR = "An error occurred during SilentSetup ('%1').";

        [STAThread()]
        public static void Main()
        {
            #region russian roulette (just in case...)
            // Configuration must be initialized first, because its Language, LogLevel and log
            // settings are read in the steps below.
            Configuration.Initialize(ConfigurationMode.Install);
            Configuration.Language = Translate._C("en");
            // Translations are loaded for each listed assembly and only for the configured
            // language.
            Translation.InitAssemblyFrom(Translate._C("WIN.Core.dll"), new List<string>() { Configuration.Language });
            Translation.InitAssemblyFrom(Translate._C("WIN.Core.Types.dll"), new List<string>() { Configuration.Language });
            Translation.InitAssemblyFrom(Translate._C("WIN.PreSetup.Core.dll"), new List<string>() { Configuration.Language });
            Translation.InitAssemblyFrom(Translate._C("WIN.PreSetup.CLI.exe"), new List<string>() { Configuration.Language });
            Translation.SetThreadLanguage(Configuration.Language);
            #endregion
            var appName = Translate._NT("GARNELIA-WIN Silent Client Setup Version %1", Util.GetAppVersion());

            #region open log file and cleanup logs
            // Log anlegen
            var logOptions = new LogOptions
                                 {
                                     AppName = appName,
                                     ConsoleLogLevel = Configuration.LogLevel,
                                     DebugLogLevel = LogLevel.None,
                                     Directory = Configuration.LogDirectory,
                                     FileLogLevel = LogLevel.Debug,
                                     FilenamePrefix = "GARNELIA-WIN-Silent-Setup",
                                     LogSize = Configuration.LogSize,
                                     MaxDays = Configuration.LogDays,
                                     MaxLogCount = Configuration.LogCount
                                 };

            Log.Open(logOptions);
            Log.Cleanup(logOptions);
            // Environment.GetCommandLineArgs includes the program path as its first element, so it
            // shows in this line and is also passed to the parser, where it matches no flag.
            Log.Info(Translate._NT("Silent Setup called with parameters: %1", String.Join(" ", Environment.GetCommandLineArgs())));
            #endregion

            try
            {
                Install.ISetupLog setupLog = new SilentSetupLogWriter();
                var statusReporter = new SilentSetupStatusReporter();

                PreSetupCLIStartupOptions options = null;
                // Parsing has its own handler, so a failing parse is logged and the process exits
                // with 18 before options is used. The switch therefore never sees a null options.
                try
                {
                    Log.Info(Translate._NT("Reading commandline parameters."));
                    options = CommandLineParser.ParseCommandLineArguments(Environment.GetCommandLineArgs());
                }
                catch (Exception e)
                {
                    Log.Error(Translate._NT(MSG_ERROR, e.GetType().Name), e);
                    Environment.Exit(18);
                }

                switch (options.SilentInstallMode)
                {
                    case SilentInstallModes.Install:
                        RunInstall(options, setupLog, statusReporter);
                        Environment.Exit(0);
                        break;
                    case SilentInstallModes.Uninstall:
                        RunUnInstall(setupLog, statusReporter);
                        Environment.Exit(0);
                        break;
                    default:
                        // Mode None, from no flag or a null array, lands here. The outer catch
                        // logs it and exits with 18.
                        throw new InvalidEnumException(Translate._C("Installmode unknown: %1", ((int)options.SilentInstallMode).ToString()));
                }
            }
            catch (Exception e)
            {
                // Exceptions for which Util.IsThreadAbortException returns true are neither logged
                // nor turned into exit code 18.
                if (!Util.IsThreadAbortException(e))
                {
                    Log.Error(Translate._NT(MSG_ERROR, e.GetType().Name), e);
                    Environment.Exit(18);
                }
            }
            #region close-log-file
            finally
            {
                // Closing the log here covers exceptions that leave the try without reaching an
                // Environment.Exit call.
                Log.Info(Translate._NT("Closing Logfile ( Exit Main() )."));
                Log.Close();
            }
            #endregion
        }

        #region private methods

        #region run deinstallation

        /// <summary>
        /// Uninstalls with a fresh default UnInstallOptions; nothing from the command line but the
        /// mode affects it.
        /// </summary>
        private static void RunUnInstall(Install.ISetupLog setupLog, SilentSetupStatusReporter statusReporter)
        {
            var unInstallOptions = new Install.UnInstallOptions();

            try
            {
                Log.Info(Translate._NT("Execute UnInstallHandler."));
                Install.UnInstallHandler.Run(unInstallOptions, setupLog, statusReporter);
                Log.Info(Translate._NT("UnInstallHandler executed successfully."));
            }
            catch
            {
                Log.Info(Translate._NT("InstallHandler executed with errors."));
                // The bare throw keeps the original stack trace and lets Main log the error and
                // exit with 18.
                throw;
            }

            Log.Info(Translate._NT("GARNELIA-WIN Client has been successfully uninstalled."));
        }

        #endregion run deinstallation

        #region run installation

        /// <summary>
        /// The INI and shortcut steps run only when the install handler returned without an
        /// exception being rethrown.
        /// </summary>
        private static void RunInstall(PreSetupCLIStartupOptions options, Install.ISetupLog setupLog, SilentSetupStatusReporter statusReporter)
        {
            // Get options
            SilentSetupOptions silentSetupOptions = null;

            #region get InstallOptions from config-file
            Log.Info(Translate._NT("Setting SilentSetup-Options according to config-file."));
            // Sits outside the try below, so config-file errors such as ValidationException or
            // FileNotFoundException reach Main without the "executed with errors" line.
            silentSetupOptions = SilentSetupOptionsBuilder.BuildSilentSetupOptions(options);
            #endregion

            #region Install
            try
            {
                Log.Info(Translate._NT("Set InstallOptions."));
                Install.InstallOptions installOptions = Install.InstallOptionsHandler.GetSilentInstallOptions(silentSetupOptions);

                Log.Info(Translate._NT("Execute InstallHandler."));
                Install.InstallHandler.Run(installOptions, setupLog, statusReporter);
                Log.Info(Translate._NT("InstallHandler executed successfully."));
            }
            catch (Exception e)
            {
                if (!Util.IsThreadAbortException(e))
                {
                    Log.Info(Translate._NT("InstallHandler executed with errors."));
                    throw;
                }
            }
            #endregion

            #region write ini-values
            Log.Info(Translate._NT("Write INI-Values."));
            // Set language
            INI.SetValue(Configuration.UserConfigPath, Translate._C("Settings"), Translate._C("Language"), silentSetupOptions.ClientOptions.ClientLanguage);
            // ClientLanguage can be an empty string, because a present but empty Language element
            // is accepted by the builder.
            INI.SetValue(Configuration.DBINIPath, Translate._C("Settings"), Translate._C("Language"), silentSetupOptions.ClientOptions.ClientLanguage);
            // Set minimized
            INI.SetValue(Configuration.UserConfigPath, Translate._C("Settings"), Translate._C("ShowOnlyTray"), (silentSetupOptions.ClientOptions.StartMinimized ? 1 : 0));
            // Set CheckForUpdate
            Configuration.CheckForUpdateOnStartup = silentSetupOptions.ClientOptions.CheckForUpdates;
            #endregion

            #region Start-up
            // The shortcut is created or deleted on every install, so rerunning with
            // CreateAutoStartEntry false removes a shortcut made by an earlier run.
            Log.Info(Translate._NT("Create / delete Autostart-Shortcut."));
            // StartOnUserLogin => make/kill shortcut
            if (silentSetupOptions.ClientOptions.StartOnUserLogin)
            {
                CreateAutorunShortcut(silentSetupOptions.ClientOptions.StartMinimized);
            }
            else
            {
                DeleteAutorunShortcut();
            }
            #endregion

            Log.Info(Translate._NT("GARNELIA-WIN Client has been successfully installed or updated."));
        }

        #region start-up

        private static void CreateAutorunShortcut(bool minimzed)
        {
            // The minimized flag goes into the shortcut properties, tying the autostart shortcut
            // to the StartMinimized option.
            var shortcutProperties = Install.InstallToolbox.GetWinClientShortcutProperties(minimzed);

            Log.Info(Translate._P("Creating start menu shortcut (%1 -> %2).", shortcutProperties.FileName, shortcutProperties.TargetPath));
            Util.CreateShortcut(shortcutProperties);
        }

        private static void DeleteAutorunShortcut()
        {
            // File.Delete does not throw when the file itself is absent, so deleting a shortcut
            // that was never created does nothing.
            System.IO.File.Delete(Install.InstallToolbox.GetWinClientShortCutFilePath());
        }

        #endregion start-up

        #endregion run installation

        #endregion private methods
    }
}
