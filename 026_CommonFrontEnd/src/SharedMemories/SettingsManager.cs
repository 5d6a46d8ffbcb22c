/*
 * Builds the set of settings file paths for the logged-in member and trader, makes sure each
 * per-user settings file exists, then loads the configuration. Initialize resolves default and
 * template paths under GETInstance.CurrentDirectory, forms a user file name from MemberId and
 * zero-padded TraderId, and substitutes it into each template. The resulting paths are kept in
 * static properties that other code reads afterwards. The three Create methods copy a default file
 * to the per-user path only when that path is absent, and every method logs exceptions instead of
 * throwing them.
 */
using CommonFrontEnd.Common;
using System;
using System.IO;
using System.Xml;

namespace CommonFrontEnd.SharedMemories
{
    public class SettingsManager : SIngletonClass
    {
        /// <summary>
        /// Per-user application settings path after the file name is substituted; stays unset until
        /// Initialize gets past that step.
        /// </summary>
        static internal string AppSettingsXmlPath { get; set; }
        static private string DefaultAppSettingsXmlPath { get; set; }
        static private string DefaultUserSettingsXmlPath { get; set; }
        static private string DefaultUserOrderSettingsINIPath { get; set; }

        /// <summary>
        /// Template paths that still hold a placeholder key, which Initialize replaces with
        /// FileName.
        /// </summary>
        static private string UsersDefAppSettingsXmlPath { get; set; }
        static private string UsersDefUserSettingsXmlPath { get; set; }
        static private string UsersDefUserOrderSettingsINIPath { get; set; }
        static internal string UserSettingsXmlPath { get; set; }
        static internal string UserOrderSettingsINIPath { get; set; }

        /// <summary>
        /// User-specific name built in Initialize and also copied to GETInstance.FileName.
        /// </summary>
        static private string FileName { get; set; }

        /// <summary>Whether the login screen may send its request again: set once a logon reply has been handled.</summary>
        public static bool isSubmitEnable { get; set; } = true;
        /// <summary>
        /// Order matters: paths must be resolved before the per-user files are created, and those
        /// files must exist before ReadDefaultConfigurations runs.
        /// </summary>
        public static void Initialize()
        {
            try
            {
                // DirectoryInfo is used here only for its ToString, which gives back the absolute
                // path that Path.GetFullPath built.
                var defAppSettings = new DirectoryInfo(Path.GetFullPath(Path.Combine(GETInstance.CurrentDirectory, ProjectSettingsKeys.CN_APP_DEFFILENAME)));
                var defUserSettings = new DirectoryInfo(Path.GetFullPath(Path.Combine(GETInstance.CurrentDirectory, ProjectSettingsKeys.CN_USR_DEFFILENAME)));
                var defUserOrderSettings = new DirectoryInfo(Path.GetFullPath(Path.Combine(GETInstance.CurrentDirectory, ProjectSettingsKeys.CN_ORD_DEFFILENAME)));

                var userAppSettings = new DirectoryInfo(Path.GetFullPath(Path.Combine(GETInstance.CurrentDirectory, ProjectSettingsKeys.CN_USR_APP_FILE)));
                var userUserSettings = new DirectoryInfo(Path.GetFullPath(Path.Combine(GETInstance.CurrentDirectory, ProjectSettingsKeys.CN_USR_USER_FILE)));
                var userUserOrderSettings = new DirectoryInfo(Path.GetFullPath(Path.Combine(GETInstance.CurrentDirectory, ProjectSettingsKeys.CN_USR_ORD_FILE)));

                DefaultAppSettingsXmlPath = defAppSettings.ToString();
                DefaultUserSettingsXmlPath = defUserSettings.ToString();
                DefaultUserOrderSettingsINIPath = defUserOrderSettings.ToString();

                UsersDefAppSettingsXmlPath = userAppSettings.ToString();
                UsersDefUserSettingsXmlPath = userUserSettings.ToString();
                UsersDefUserOrderSettingsINIPath = userUserOrderSettings.ToString();

                //Readsettings Tag
                _ = GETInstance.MemberId;
                // Both values are discarded; only the property reads take place before the ids are
                // used below.
                _ = GETInstance.TraderId;

                // MemberId is format argument 0 and TraderId, padded to five digits, argument 1;
                // for example, trader 42 becomes "00042". PadLeft never truncates, so 123456 stays
                // six digits.
                GETInstance.FileName = FileName = string.Format(ProjectSettingsKeys.CN_USR_SETTINGSFILENAME, GETInstance.MemberId, GETInstance.TraderId.ToString().PadLeft(5, '0'));

                // Each template uses its own placeholder key, and Replace swaps every occurrence;
                // if the key is absent, the path is left unchanged.
                AppSettingsXmlPath = UsersDefAppSettingsXmlPath.Replace(ProjectSettingsKeys.CN_FILENAME_TOREPLACE, FileName);
                UserSettingsXmlPath = UsersDefUserSettingsXmlPath.Replace(ProjectSettingsKeys.CN_USR_FILENAME, FileName);
                UserOrderSettingsINIPath = UsersDefUserOrderSettingsINIPath.Replace(ProjectSettingsKeys.CN_ORD_FILENAME, FileName);

                // The target path is built the same way as AppSettingsXmlPath, so the file created
                // is the one other code will read.
                CreateUserSpecificAppProfile(DefaultAppSettingsXmlPath, UsersDefAppSettingsXmlPath.Replace(ProjectSettingsKeys.CN_FILENAME_TOREPLACE, FileName));
                CreateUserSpecificUserProfile(DefaultUserSettingsXmlPath, UsersDefUserSettingsXmlPath.Replace(ProjectSettingsKeys.CN_USR_FILENAME, FileName));
                CreateUserSpecificOrderSettingsINI(DefaultUserOrderSettingsINIPath, UserOrderSettingsINIPath.Replace(ProjectSettingsKeys.CN_ORD_FILENAME, FileName));

                // Runs last, so the per-user files it may read have already been created.
                ReadConfigurations.ReadDefaultConfigurations();
            }
            catch (Exception ex)
            {
                // Any failure skips the remaining steps, and Initialize still returns normally.
                ExceptionUtility.LogError(ex, -1, ProjectSettingsKeys.CN_CONST_STRING_EMPTY);
            }
        }

        /// <summary>
        /// The default XML is loaded before the existence check, so a missing or malformed default
        /// is logged even when the user file already exists. An existing user file is never
        /// overwritten.
        /// </summary>
        public static void CreateUserSpecificAppProfile(string defaultAppFile, string newAppFile)
        {
            try
            {
                XmlDocument doc = new XmlDocument();
                doc.Load(defaultAppFile);
                if (File.Exists(newAppFile))
                {
                    return;
                }
                else
                {
                    doc.Save(newAppFile);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ProjectSettingsKeys.CN_CONST_STRING_EMPTY);
            }

        }

        /// <summary>
        /// Same as the app profile: parses the default, then saves it only if the user file is
        /// absent.
        /// </summary>
        public static void CreateUserSpecificUserProfile(string defaultUserFile, string newUserFile)
        {
            try
            {
                XmlDocument doc = new XmlDocument();
                doc.Load(defaultUserFile);
                if (File.Exists(newUserFile))
                {
                    return;
                }
                else
                {
                    doc.Save(newUserFile);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ProjectSettingsKeys.CN_CONST_STRING_EMPTY);
            }
        }
        /// <summary>
        /// If the default INI is missing, it is first created with eight entries under CN_CV_ROOT:
        /// four set to the true value and four left empty. The per-user copy is then made from that
        /// default.
        /// </summary>
        public static void CreateUserSpecificOrderSettingsINI(string defaultUserFile, string newUserFile)
        {
            try
            {
                if (!File.Exists(defaultUserFile))
                {
                    IniParser parser = new IniParser(defaultUserFile);
                    parser.AddSetting(ProjectSettingsKeys.CN_CV_ROOT, ProjectSettingsKeys.CN_CV_ENABLED, ProjectSettingsKeys.CN_CV_VALUE_TRUE);
                    parser.AddSetting(ProjectSettingsKeys.CN_CV_ROOT, ProjectSettingsKeys.CN_CV_EXCLUDE_LARGE, string.Empty);
                    parser.AddSetting(ProjectSettingsKeys.CN_CV_ROOT, ProjectSettingsKeys.CN_CV_WARN, ProjectSettingsKeys.CN_CV_VALUE_TRUE);
                    parser.AddSetting(ProjectSettingsKeys.CN_CV_ROOT, ProjectSettingsKeys.CN_CV_BLOCK, string.Empty);
                    parser.AddSetting(ProjectSettingsKeys.CN_CV_ROOT, ProjectSettingsKeys.CN_MPO_ENABLED, ProjectSettingsKeys.CN_CV_VALUE_TRUE);
                    parser.AddSetting(ProjectSettingsKeys.CN_CV_ROOT, ProjectSettingsKeys.CN_MPO_EXCLUDE, string.Empty);
                    parser.AddSetting(ProjectSettingsKeys.CN_CV_ROOT, ProjectSettingsKeys.CN_SIZE_VALIDATION_ENABLED, ProjectSettingsKeys.CN_CV_VALUE_TRUE);
                    parser.AddSetting(ProjectSettingsKeys.CN_CV_ROOT, ProjectSettingsKeys.CN_SIZE_VALIDATION_EXCLUDE, string.Empty);
                    parser.SaveSettings(defaultUserFile);
                }


                // An existing per-user INI is kept as is, so user changes survive repeated calls.
                if (!File.Exists(newUserFile))
                {
                    IniParser parser = new IniParser(defaultUserFile);
                    parser.SaveSettings(newUserFile);
                }
            }
            catch (Exception ex)
            {
                // Errors from either step are logged; if the default write fails, the per-user
                // copy is not attempted.
                ExceptionUtility.LogError(ex, -1, ProjectSettingsKeys.CN_CONST_STRING_EMPTY);
            }
        }
    }
}
