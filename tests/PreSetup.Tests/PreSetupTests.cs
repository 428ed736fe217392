/*
 * Runs WIN.PreSetup.CLI.exe under mono with command lines as a user would type them, then reads
 * back through Configuration, INI and shortcut helpers what the run wrote. It also calls
 * SilentSetupOptionsBuilder and InstallOptionsHandler directly to see which XML and link files
 * they accept or refuse. Each test instance points the data-dir environment variable at its own
 * new temp folder before anything runs, so config, logs and stored settings land there. Tests run
 * one at a time because that variable belongs to the whole test process.
 */
using System;
using System.Diagnostics;
using System.IO;
using GARNELIA.WIN.Install;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GARNELIA.WIN.Tests
{
    /// <summary>The jobs of WIN.PreSetup.CLI.exe (002) as started, and the rules of its XML file.</summary>
    public class PreSetupTests
    {
        private static readonly string BinDir = AppDomain.CurrentDomain.BaseDirectory;
        private static readonly string SampleDir = Path.Combine(BinDir, "sample");
        /// <summary>
        /// The config name is relative and is looked up in the installer folder, here the sample
        /// folder, which is quoted in case its path holds spaces.
        /// </summary>
        private static readonly string InstallSample = "--CONFIG SilentSetup.sample.xml --INSTALLERDIR \"" + SampleDir + "\"";
        /// <summary>
        /// xUnit makes a new instance per test, so each test gets a fresh folder named with the 32
        /// hex digits of a Guid.
        /// </summary>
        private readonly string mDataDir = Path.Combine(Path.GetTempPath(), "PreSetup.Tests-" + Guid.NewGuid().ToString("N"));

        public PreSetupTests()
        {
            // Set before any Run, since the started process inherits this environment and
            // Configuration in this process reads the same folder back.
            Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, mDataDir);
            Directory.CreateDirectory(mDataDir);
        }

        /// <summary>Runs the program as a user does, in the test's data folder; its exit code.</summary>
        private static int Run(string arguments)
        {
            var start = new ProcessStartInfo("mono", "\"" + Path.Combine(BinDir, "WIN.PreSetup.CLI.exe") + "\" " + arguments) { UseShellExecute = false, RedirectStandardOutput = true };
            using (var p = Process.Start(start))
            {
                // Draining stdout before WaitForExit keeps the child from blocking on a full pipe.
                p.StandardOutput.ReadToEnd();
                p.WaitForExit();
                return p.ExitCode;
            }
        }

        /// <summary>
        /// Wraps the given elements in an UnattendedSetupConfig root and always overwrites
        /// config.xml in the data folder.
        /// </summary>
        private string WriteConfig(params string[] elements)
        {
            var file = Path.Combine(mDataDir, "config.xml");
            File.WriteAllText(file, "<UnattendedSetupConfig>" + string.Join("", elements) + "</UnattendedSetupConfig>");
            return file;
        }

        /// <summary>
        /// Calls the builder in this process with no SilentInstallMode set; installerDir stays null
        /// unless given.
        /// </summary>
        private static SilentSetupOptions Build(string config, string installerDir = null) =>
            SilentSetupOptionsBuilder.BuildSilentSetupOptions(new PreSetupCLIStartupOptions { SilentSetupConfigPath = config, InstallerDirectory = installerDir });

        [Fact]
        public void SampleConfigInstallsTheClient()
        {
            Assert.Equal(0, Run(InstallSample));

            var info = Configuration.GetDbConnectInfo();
            Assert.Equal("localhost\\GARNELIAWIN", info.ServerWithInstance);
            Assert.Equal("GarneliaWin!1", info.Password);
            Assert.False(Configuration.WinServiceHostingEnabled);
            Assert.Equal("de", INI.GetValue(Configuration.UserConfigPath, "Settings", "Language", ""));
            Assert.True(Configuration.CheckForUpdateOnStartup);
            Assert.Equal(Path.Combine(BinDir, "GARNELIA-WIN.exe"), Util.GetShortcutProperties(InstallToolbox.GetWinClientShortCutFilePath()).TargetPath);
        }

        [Fact]
        public void UninstallRemovesWhatInstallWrote()
        {
            Assert.Equal(0, Run(InstallSample));
            Assert.True(Configuration.DbConfigured);
            Assert.Equal(0, Run("--uninstall"));

            Assert.False(Configuration.DbConfigured);
            Assert.False(File.Exists(InstallToolbox.GetWinClientShortCutFilePath()));
        }

        [Theory]
        [InlineData("")]
        [InlineData("--CONFIG missing.xml")]
        [InlineData("--CONFIG")]
        public void NoModeOrNoConfigExits18(string arguments)
        {
            // Covers no arguments, a config file that does not exist and --CONFIG with no value;
            // [0] throws if no matching log was written under Log.
            Assert.Equal(18, Run(arguments));
            var log = File.ReadAllText(Directory.GetFiles(Path.Combine(mDataDir, "Log"), "GARNELIA-WIN-Silent-Setup_*.log")[0]);
            Assert.Contains("An error occurred during SilentSetup", log);
        }

        /// <summary>
        /// The cases use a Config root, the value "ja" for a flag, a second Language nested inside
        /// x, and neither OnlyServerUpdate nor Settings.
        /// </summary>
        [Theory]
        [InlineData("<Config><OnlyServerUpdate>1</OnlyServerUpdate></Config>")]
        [InlineData("<UnattendedSetupConfig><OnlyServerUpdate>1</OnlyServerUpdate><CheckUpdatesOnStartup>ja</CheckUpdatesOnStartup><CreateAutoStartEntry>1</CreateAutoStartEntry><Language>de</Language></UnattendedSetupConfig>")]
        [InlineData("<UnattendedSetupConfig><OnlyServerUpdate>1</OnlyServerUpdate><CheckUpdatesOnStartup>1</CheckUpdatesOnStartup><CreateAutoStartEntry>1</CreateAutoStartEntry><Language>de</Language><x><Language>en</Language></x></UnattendedSetupConfig>")]
        [InlineData("<UnattendedSetupConfig><CheckUpdatesOnStartup>1</CheckUpdatesOnStartup><CreateAutoStartEntry>1</CreateAutoStartEntry><Language>de</Language></UnattendedSetupConfig>")]
        public void ConfigBreakingARuleIsRefused(string xml)
        {
            var config = Path.Combine(mDataDir, "config.xml");
            File.WriteAllText(config, xml);
            Assert.Throws<ValidationException>(() => Build(config));
        }

        [Fact]
        public void ElementsAreReadAsTheBuilderSaysAndPathsFromTheInstallerFolder()
        {
            File.Copy(Path.Combine(SampleDir, "GARNELIA-WIN.sample.wdc"), Path.Combine(mDataDir, "link.wdc"));
            WriteConfig("<Settings><ConnectInfoFilePath>link.wdc</ConnectInfoFilePath><NoServiceConnect /></Settings>",
                "<CheckUpdatesOnStartup>0</CheckUpdatesOnStartup><CreateAutoStartEntry>true</CreateAutoStartEntry><Language>en</Language>");
            // Both config.xml and link.wdc are relative and resolve against mDataDir passed as the
            // installer folder.
            var options = Build("config.xml", mDataDir);

            // An absent OnlyServerUpdate or StartMinimized reads as false, and so does the empty
            // NoServiceConnect element.
            Assert.False(options.OnlyServerUpdate);
            Assert.Equal(Path.Combine(mDataDir, "link.wdc"), options.WdcFilePath);
            Assert.False(options.NoServiceConnect);
            Assert.False(options.ClientOptions.StartMinimized);
            // "0" and "true" are both accepted as flag values.
            Assert.False(options.ClientOptions.CheckForUpdates);
            Assert.True(options.ClientOptions.StartOnUserLogin);
            Assert.Equal("en", options.ClientOptions.ClientLanguage);
            // With an installer folder that does not exist, config.xml cannot be found.
            Assert.Throws<FileNotFoundException>(() => Build("config.xml", Path.Combine(mDataDir, "missing")));
        }

        [Fact]
        public void OldLinkFileIsRefused()
        {
            // Round-trips the sample link file with only Version changed to 1, so the old version
            // alone is what gets it refused.
            var info = Util.GetConnectionInfoFromString(File.ReadAllText(Path.Combine(SampleDir, "GARNELIA-WIN.sample.wdc")));
            info.Version = 1;
            var file = Path.Combine(mDataDir, "old.wdc");
            File.WriteAllText(file, Util.GetConnectionInfoString(info));

            Assert.Throws<ValidationException>(() => InstallOptionsHandler.GetSilentInstallOptions(new SilentSetupOptions { WdcFilePath = file }));
        }
    }
}
