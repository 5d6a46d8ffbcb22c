using System;
using System.IO;
using System.Xml;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The user's configuration: the application and user settings and the order settings that
    /// SettingsManager copies for the member and trader at login, and the trader's profile of the
    /// terminal's settings.
    /// </summary>
    public static class ReadConfigurations
    {
        /// <summary>The user's copy of the application settings.</summary>
        public static XmlDocument AppSettings { get; private set; }

        /// <summary>The user's copy of the user settings.</summary>
        public static XmlDocument UserSettings { get; private set; }

        /// <summary>The user's copy of the order settings (the order checks and their flags).</summary>
        public static IniParser OrderSettings { get; private set; }

        /// <summary>
        /// Reads the user's settings files that SettingsManager has just made; a file that is
        /// missing or does not parse leaves its settings empty and is logged.
        /// </summary>
        public static void ReadDefaultConfigurations()
        {
            AppSettings = LoadXml(SettingsManager.AppSettingsXmlPath);
            UserSettings = LoadXml(SettingsManager.UserSettingsXmlPath);
            try
            {
                if (File.Exists(SettingsManager.UserOrderSettingsINIPath))
                    OrderSettings = new IniParser(SettingsManager.UserOrderSettingsINIPath);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, SettingsManager.UserOrderSettingsINIPath);
            }
        }

        /// <summary>
        /// Saves the terminal's settings (the main window's settings file) as the trader's profile
        /// at the given path.
        /// </summary>
        public static void SaveConfigurationTWSProfileINI(string profilePath)
        {
            try
            {
                string folder = Path.GetDirectoryName(profilePath);
                if (!string.IsNullOrEmpty(folder))
                    Directory.CreateDirectory(folder);
                MainWindowVM.parser.SaveSettings(profilePath);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, profilePath);
            }
        }

        private static XmlDocument LoadXml(string path)
        {
            XmlDocument document = new XmlDocument();
            try
            {
                if (File.Exists(path))
                    document.Load(path);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, path);
            }
            return document;
        }
    }
}
