/*
 * Builds SilentSetupOptions from the unattended-setup XML file named by --CONFIG. Relative paths
 * for the config file and the wdc file are resolved against the installer directory when one is
 * given, otherwise against the current directory, and both files must exist. Each setting is
 * looked up as a single element anywhere in the document. Boolean reads given a default fall back
 * to it when the element is missing, repeated or invalid, while other failures propagate to
 * RunInstall as exceptions.
 */
using System;
using System.IO;
using System.Xml;

namespace GARNELIA.WIN
{
    public sealed class SilentSetupOptionsBuilder
    {
        private SilentSetupOptionsBuilder()
        {
        }

        #region Constants

        private const bool DEFAULT_START_MINIMIZED = false;

        #endregion Constants

        public static SilentSetupOptions BuildSilentSetupOptions(PreSetupCLIStartupOptions options)
        {
            var result = new SilentSetupOptions();

            var configDocument = new XmlDocument();
            // A null XmlResolver stops Load from fetching external DTDs or entities referenced by
            // the file.
            configDocument.XmlResolver = null;

            #region config-file
            var xmlConfigFilePath = options.SilentSetupConfigPath;
            // In Install mode the path came from --CONFIG, so this rejects an empty or whitespace
            // value.
            if (string.IsNullOrWhiteSpace(xmlConfigFilePath))
            {
                throw new ArgumentNullException("xmlConfigFilePath");
            }

            // For a config "setup.xml" with installer directory C:\Inst, the result is
            // C:\Inst\setup.xml. Without an installer directory, GetFullPath below resolves it
            // against the current working directory.
            if (!IOToolBox.IsPathFullyQualified(xmlConfigFilePath) && !string.IsNullOrWhiteSpace(options.InstallerDirectory))
            {
                if (!Directory.Exists(options.InstallerDirectory))
                {
                    throw new FileNotFoundException(Translate._T("Installer-Verzeichnis nicht gefunden"), options.InstallerDirectory);
                }
                else
                {
                    xmlConfigFilePath = Path.Combine(options.InstallerDirectory, xmlConfigFilePath);
                }
            }

            // GetFullPath makes the logged path and the existence check refer to the same absolute
            // file.
            xmlConfigFilePath = Path.GetFullPath(xmlConfigFilePath);
            Log.Info(Translate._T("Pfad zur config-Datei: %1", xmlConfigFilePath));
            if (!File.Exists(xmlConfigFilePath))
            {
                throw new ValidationException(Translate._T("Die Silent Setup Konfigurationsdatei konnte nicht gefunden werden ('%1').", xmlConfigFilePath));
            }

            try
            {
                configDocument.Load(xmlConfigFilePath);
            }
            catch (Exception e)
            {
                if (!Util.IsThreadAbortException(e))
                {
                    throw new ValidationException(Translate._T("Die Silent Setup Konfigurationsdatei konnte nicht gelesen werden ('%1').", xmlConfigFilePath), e);
                }
            }

            // The document indexer matches only the top-level element by name, so the root must be
            // UnattendedSetupConfig.
            var rootNode = configDocument[Translate._C("UnattendedSetupConfig")];
            if (rootNode == null)
            {
                throw new ValidationException(Translate._T("Die Datei '%1' ist keine gültige XML-Datei.\r\nDas XML-Stammelement wurde nicht gefunden.", xmlConfigFilePath));
            }

            // Boolean reads without a default (NoServiceConnect, CheckUpdatesOnStartup,
            // CreateAutoStartEntry) make a missing element fail the whole setup. This one falls
            // back to false.
            result.OnlyServerUpdate = GetInnerTextFromXmlNodeAsBoolean(rootNode, Translate._C("OnlyServerUpdate"), false);

            // With OnlyServerUpdate true, the wdc file is neither required nor checked, and
            // NoServiceConnect is not read.
            if (!result.OnlyServerUpdate)
            {
                result.WdcFilePath = GetWdcFilePath(options, rootNode);
                result.NoServiceConnect = GetInnerTextFromXmlNodeAsBoolean(rootNode, Translate._C("NoServiceConnect"));
            }
            result.ClientOptions = GetClientOptionsFromConfigFile(rootNode);
            #endregion

            return result;
        }

        #region private methods

        private static string GetWdcFilePath(PreSetupCLIStartupOptions options, XmlNode rootNode)
        {
            string wdcFilePath = GetInnerTextFromXmlNode(rootNode, Translate._C("ConnectInfoFilePath"));
            if (string.IsNullOrWhiteSpace(wdcFilePath))
            {
                throw new ValidationException(Translate._T("Die Datei '%1' enthält keine gültige Pfadangabe zur wdc-Datei.", (options.SilentSetupConfigPath)));
            }

            if (!IOToolBox.IsPathFullyQualified(wdcFilePath) && !string.IsNullOrWhiteSpace(options.InstallerDirectory))
            {
                if (!Directory.Exists(options.InstallerDirectory))
                {
                    throw new FileNotFoundException(Translate._T("Installer-Verzeichnis nicht gefunden"), options.InstallerDirectory);
                }
                else
                {
                    wdcFilePath = Path.Combine(options.InstallerDirectory, wdcFilePath);
                }
            }

            wdcFilePath = Path.GetFullPath(wdcFilePath);
            Log.Info(Translate._T("Pfad zur wdc-Datei: %1", wdcFilePath));

            if (!File.Exists(wdcFilePath))
            {
                throw new ValidationException(Translate._T("Die angegebene wdc-Datei konnte nicht gefunden werden ('%1').", wdcFilePath));
            }

            return wdcFilePath;
        }

        private static GarneliaWinClientOptions GetClientOptionsFromConfigFile(XmlNode rootNode)
        {
            // get client options
            var clientOptions = new GarneliaWinClientOptions();

            clientOptions.CheckForUpdates = GetInnerTextFromXmlNodeAsBoolean(rootNode, Translate._C("CheckUpdatesOnStartup"));
            // Language must occur exactly once but may be empty; its text is used as is.
            clientOptions.ClientLanguage = GetInnerTextFromXmlNode(rootNode, Translate._C("Language"));
            clientOptions.StartMinimized = GetInnerTextFromXmlNodeAsBoolean(rootNode, Translate._C("StartMinimized"), DEFAULT_START_MINIMIZED);
            clientOptions.StartOnUserLogin = GetInnerTextFromXmlNodeAsBoolean(rootNode, Translate._C("CreateAutoStartEntry"));

            return clientOptions;
        }

        private static string GetInnerTextFromXmlNode(XmlNode rootNode, string nodeName)
        {
            // The "//" prefix searches the whole document, not only below rootNode. Two Language
            // elements at any depth therefore raise the "more than one" ValidationException.
            var nodes = rootNode.SelectNodes(Translate._C("//" + nodeName));

            if (nodes == null)
                throw new ValidationException(Translate._T("Die Silent Setup Konfigurationsdatei beinhaltet kein '%1'-Element.", nodeName));

            if (nodes.Count > 1)
                throw new ValidationException(Translate._T("Die Silent Setup Konfigurationsdatei beinhaltet mehr als ein '%1'-Element.", nodeName));

            if (nodes.Count < 1)
                throw new ValidationException(Translate._T("Die Silent Setup Konfigurationsdatei beinhaltet kein '%1'-Element.", nodeName));

            return nodes[0].InnerText;
        }

        private static bool GetInnerTextFromXmlNodeAsBoolean(XmlNode rootNode, string nodeName, bool defaultValue)
        {
            try
            {
                return GetInnerTextFromXmlNodeAsBoolean(rootNode, nodeName);
            }
            catch (ValidationException )
            {
                // Every ValidationException lands here, so a missing, duplicated or unparsable
                // element yields defaultValue. For example, <StartMinimized>yes</StartMinimized>
                // gives false.
                return defaultValue;
            }
        }

        private static bool GetInnerTextFromXmlNodeAsBoolean(XmlNode rootNode, string nodeName)
        {

            bool result;
            string updateText = GetInnerTextFromXmlNode(rootNode, nodeName);
            // Empty or whitespace-only text counts as false instead of being parsed.
            if (string.IsNullOrWhiteSpace(updateText))
            {
                result = false;
            }
            else
            {
                try
                {
                    // XmlConvert.ToBoolean accepts true, false, 1 and 0 with surrounding
                    // whitespace. Anything else, including "True", throws and becomes a
                    // ValidationException.
                    result = System.Xml.XmlConvert.ToBoolean(updateText);
                }
                catch (Exception e) when (!Util.IsThreadAbortException(e))
                {
                    throw new ValidationException(Translate._T("Die Silent Setup Konfigurationsdatei beinhaltet keinen gültigen Wert für das '%1'-Element.", nodeName), e);
                }
            }

            return result;
        }

        #endregion
    }
}
