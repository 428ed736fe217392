namespace GARNELIA.WIN
{
    public enum SilentInstallModes
    {
        None,
        Install,
        Uninstall
    }

    /// <summary>
    /// The command line of WIN.PreSetup.CLI.exe: --CONFIG &lt;xml&gt;, --INSTALLERDIR &lt;dir&gt;, --UNINSTALL.
    /// </summary>
    public class PreSetupCLIStartupOptions
    {
        public SilentInstallModes SilentInstallMode { get; set; }
        public string InstallerDirectory { get; set; }
        public string SilentSetupConfigPath { get; set; }
    }
}
