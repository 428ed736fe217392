/*
 * Turns the process's argument array into a PreSetupCLIStartupOptions whose SilentInstallMode
 * starts as None. Each recognised flag sets one field, and the two flags that carry a path read it
 * from the element right after them.
 */
using System;

namespace GARNELIA.WIN
{
    public sealed class CommandLineParser
    {
        private CommandLineParser()
        {
        }

        public static PreSetupCLIStartupOptions ParseCommandLineArguments(string[] commandLineArguments)
        {
            var options = new PreSetupCLIStartupOptions();
            options.SilentInstallMode = SilentInstallModes.None;

            // A null array yields the default options with mode None, which Main rejects in its
            // default switch case.
            if (commandLineArguments == null)
            {
                return options;
            }

            // Each element is upper-cased in place before the comparisons, so flags match in any
            // case. The value after a flag is read before the loop reaches and upper-cases it, so
            // paths keep their case, but the caller's array is changed.
            for (int i = commandLineArguments.GetLowerBound(0), n = commandLineArguments.GetUpperBound(0); i <= n; i++)
            {
                commandLineArguments[i] = commandLineArguments[i].ToUpperInvariant();

                if (commandLineArguments[i] == Translate._C("--INSTALLERDIR"))
                {
                    // should always be "--INSTALLERDIR" "<dir>"
                    options.InstallerDirectory = commandLineArguments[i + 1];
                }
                else if (commandLineArguments[i] == Translate._C("--CONFIG"))
                {
                    // should always be "--CONFIG" "<path>"
                    options.SilentSetupConfigPath = commandLineArguments[i + 1];
                    options.SilentInstallMode = SilentInstallModes.Install;
                }
                else if (commandLineArguments[i] == Translate._C("--UNINSTALL"))
                {
                    // The last mode flag wins: "--CONFIG x.xml --UNINSTALL" ends as Uninstall,
                    // while "--UNINSTALL --CONFIG x.xml" ends as Install.
                    options.SilentInstallMode = SilentInstallModes.Uninstall;
                }
            }

            return options;
        }
    }
}
