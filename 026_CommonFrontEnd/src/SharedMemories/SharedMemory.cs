/*
 * Defines plain data holders for scrip, settlement and corporate-action rows, a column-settings
 * row that raises change notifications, a string truncation helper, and the code that writes
 * configuration objects held in ConfigurationMasterMemory.ConfigurationDict to XML files. Saving
 * takes two routes: SaveConfigurationAll(string) goes through SaveConfigurationAll<T> and
 * serializes one object over a whole file. SaveConfigurationAll(string[]) goes through
 * SaveUserConfiguration, which loads the existing file and swaps only the section under Root that
 * the key names. Both routes build the file path from the working directory captured once and the
 * session's FileName. Every save method catches and logs its own exceptions rather than throwing
 * to the caller.
 */
using System;
using System.Collections.Concurrent;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Net.NetworkInformation;
using System.Windows;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;
using CommonFrontEnd.Model;


using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;



namespace CommonFrontEnd.SharedMemories
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using globalDataWrapper = MarketWatch.Shared.SessionData;
    public class ScripMasterNSEIndices
    {
        public Int64 IndexCode { get; set; }
        public string ExistingShortName_ca { get; set; }
        public string RebrandedLongName_ca { get; set; }
        public string IndicesCurrentValue { get; set; }
    }
    public class SetlMas
    {
        public string Field1 { get; set; }
        public string Fy { get; set; }
        public string Field2 { get; set; }
        public string Field3 { get; set; }
        public string Field4 { get; set; }
        public string Field5 { get; set; }
        public string Field6 { get; set; }
        public string Field7 { get; set; }
        public string Field8 { get; set; }
        public string Field9 { get; set; }
    }
    public class PrevSetlMas
    {
        public string Field2 { get; set; }
    }
    public class CorporateAction
    {
        public Int64 scripCode { get; set; }
        public string ScripID { get; set; }
        public string bookClosureFrom { get; set; }
        public string bookClosureTo { get; set; }
        public string purposeOrEvent { get; set; }
        public string exDate { get; set; }
        public string scripName { get; set; }
        public string bcOrRdFlag { get; set; }
        public string applicableFor { get; set; }

        //For Nd CA
        public string NDStartSetlNumber { get; set; }
        public string NDEndSetlNumber { get; set; }
        public string deliverySettlement { get; set; }
        public string NdStartDate { get; set; }
        public string ndEndDate { get; set; }

        public string NdOrNDAndExFlag { get; set; }

        public string ExDateD { get; set; }
        public string ExDateD1 { get; set; }
        public string RecordDate { get; set; }
        public string ExDateB { get; set; }
        public string ExDateR { get; set; }
        public string Rating1 { get; set; }
        public string Rating { get; set; }
        public string BCStartDate { get; set; }
        public string BCEndDate { get; set; }
        public string NDSDate { get; set; }
        public string NDEDate { get; set; }
    }

    /// <summary>
    /// Row of column settings for a screen's grid; width, LstColumnIsChecked, IsLstColumnEnabled
    /// and FileName raise PropertyChanged on every set, even when the new value equals the old one,
    /// so bound views refresh.
    /// </summary>
    public class TouchlineWindow : INotifyPropertyChanged
    {
        private int width_;
        public int width 
        { 
            get
            {
                return width_;
            }
            set
            {
                width_ = value;
                NotifyPropertyChanged("width");
            }
        }
        /// <summary>
        /// ScreenName, ControlName, FieldName, DefaultColumns and FEColumns are plain
        /// auto-properties that raise no notification, so a binding reads them but is not told when
        /// they change.
        /// </summary>
        public string ScreenName { get; set; }
        /// <summary>The control (grid) of the screen that the column belongs to; empty for the screen's only grid.</summary>
        public string ControlName { get; set; }
        public string FieldName { get; set; }
        public Int16 DefaultColumns { get; set; }
        public Int16 FEColumns { get; set; }

        private bool LstColumnIsChecked_;
        public bool LstColumnIsChecked { 
            get
            {
                return LstColumnIsChecked_;
            } 
            set
            {
                LstColumnIsChecked_ = value;
                NotifyPropertyChanged("LstColumnIsChecked");
            } 
        }

        private bool IsLstColumnEnabled_;

        public bool IsLstColumnEnabled
        {
            get
            {
                return IsLstColumnEnabled_;
            }
            set
            {
                IsLstColumnEnabled_ = value;
                NotifyPropertyChanged("IsLstColumnEnabled");
            }
        }

        private string FileName_;
        public string FileName
        {
            get
            {
                return FileName_;
            }
            set
            {
                FileName_ = value;
                NotifyPropertyChanged("FileName");
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Raises PropertyChanged only when a handler is attached; the default empty name tells WPF
        /// bindings that all properties changed.
        /// </summary>
        public void NotifyPropertyChanged(string propertyName = "")
        {
            if (this.PropertyChanged != null)
                this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
        }
    }


    public static class StringExt
    {
        /// <summary>
        /// Returns null or empty input unchanged and otherwise cuts it to at most maxLength
        /// characters: "ABCDEF" with 3 gives "ABC", and "AB" with 3 gives "AB". A negative
        /// maxLength on a non-empty string throws from Substring.
        /// </summary>
        public static string Truncate(this string value, int maxLength)
        {
            if (string.IsNullOrEmpty(value)) return value;
            return value.Length <= maxLength ? value : value.Substring(0, maxLength);
        }
    }

    public static class SaveConfiguration
    {
        /// <summary>
        /// Captured once, when the class is first used, so a later change of the working directory
        /// does not move where configuration is saved.
        /// </summary>
        static string environmentPath = Environment.CurrentDirectory;

        public static void SaveConfigurationAll(string Key)
        {
            try
            {
                DirectoryInfo Profiles = new DirectoryInfo(Path.GetFullPath(Path.Combine(environmentPath, "Profiles")));

                DirectoryInfo ConfigurationFilePath = new DirectoryInfo(Path.GetFullPath(Path.Combine(environmentPath, "ConfigurationFiles")));
                switch (Key)
                {
                    case "BoltUserSettings":
                        // Which generic overload runs depends on the declared value type of
                        // ConfigurationDict.
                        SaveConfigurationAll<BoltUserSettingsBolt>(ConfigurationMasterMemory.ConfigurationDict, ConfigurationFilePath.ToString().Replace("ConfigurationFiles", globalDataWrapper.GETInstance.FileName), "BoltUserSettings");
                        break;

                    case "WindowsPosition":
                        SaveConfigurationAll<BoltUserSettingsTWSSettings>(ConfigurationMasterMemory.ConfigurationDict, ConfigurationFilePath.ToString().Replace("ConfigurationFiles", globalDataWrapper.GETInstance.FileName), "WindowsPosition");
                        break;

                    case "AppSettings":
                        SaveConfigurationAll<BoltAppSettingsWindowsPosition>(ConfigurationMasterMemory.ConfigurationDict, Profiles.ToString().Replace("Profiles", globalDataWrapper.GETInstance.FileName) , "AppSettings");
                        break;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "SaveConfigurationAll Method Failed");
            }
        }

        /// <summary>
        /// Saves each listed key in order by patching its section inside the existing file rather
        /// than rewriting the file. A null or empty array does nothing, a repeated key is saved
        /// again and unknown keys are skipped.
        /// </summary>
        public static void SaveConfigurationAll(string[] Keys)
        {
            try
            {
                DirectoryInfo Profiles = new DirectoryInfo(Path.GetFullPath(Path.Combine(environmentPath, "Profiles")));

                DirectoryInfo ConfigurationFilePath = new DirectoryInfo(Path.GetFullPath(Path.Combine(environmentPath, "ConfigurationFiles")));

                if (Keys != null && Keys.Length > 0)
                {
                    // SaveUserConfiguration catches and logs its own errors, so one key failing
                    // does not stop the keys after it.
                    foreach (var Key in Keys)
                    {
                        switch (Key)
                        {
                            case "BoltUserSettings":
                                SaveUserConfiguration(ConfigurationFilePath.ToString().Replace("ConfigurationFiles",globalDataWrapper.GETInstance.FileName), "BoltUserSettings");
                                break;

                            case "WindowsPosition":
                                SaveUserConfiguration(ConfigurationFilePath.ToString().Replace("ConfigurationFiles", globalDataWrapper.GETInstance.FileName), "WindowsPosition");
                                break;

                            case "AppSettings":
                                SaveUserConfiguration(Profiles.ToString().Replace("Profiles", globalDataWrapper.GETInstance.FileName), "AppSettings");
                                break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "SaveConfigurationAll Method Failed");
            }
        }

        /// <summary>
        /// Finds the value by scanning the dictionary for the first entry whose key matches, then
        /// serializes it as T over the file at xmlPath. The StreamWriter truncates the file before
        /// anything is written.
        /// </summary>
        public static void SaveConfigurationAll<T>(ConcurrentDictionary<string, T> objects, string xmlPath, string key)
        {
            try
            {
                XmlSerializer serializer = new XmlSerializer(typeof(T));
                using (TextWriter writer = new StreamWriter(xmlPath))
                {
                    // When no entry has the key, FirstOrDefault yields the default of T, null for
                    // reference types, and that default is what gets passed to Serialize.
                    serializer.Serialize(writer, (objects.Where(element => element.Key == key).Select(element => element.Value).FirstOrDefault()));
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "SaveConfigurationAll<T> Method Failed");
            }
        }

        /// <summary>
        /// Works like the typed overload, but the value is held as object, so its runtime type must
        /// be T for XmlSerializer. Any other type throws, and the exception is caught and logged.
        /// </summary>
        public static void SaveConfigurationAll<T>(ConcurrentDictionary<string, object> objects, string xmlPath, string key)
        {
            try
            {
                XmlSerializer serializer = new XmlSerializer(typeof(T));
                using (TextWriter writer = new StreamWriter(xmlPath))
                {
                    serializer.Serialize(writer, (objects.Where(element => element.Key == key).Select(element => element.Value).FirstOrDefault()));
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "SaveConfigurationAll<T> Method Failed");
            }
        }

        /// <summary>
        /// Replaces one section of an existing settings file and keeps the others, so the file must
        /// already hold a Root element with a child named after the key. A null xmlPath does
        /// nothing. A key missing from ConfigurationDict, a value of another type or a missing
        /// section throws and is logged, and the file is then not saved.
        /// </summary>
        public static void SaveUserConfiguration(string xmlPath, string key)
        {
            try
            {
                if (xmlPath != null)
                {
                    // Loading the Object from file
                    XDocument xmlDoc = XDocument.Load(xmlPath);
                    XmlSerializer serializer = null;
                    XDocument doc = new XDocument();
                    XElement root;

                    switch (key)
                    {
                        case "BoltUserSettings":
                            BoltUserSettingsBolt boltUserSettingsObject = new BoltUserSettingsBolt();
                            boltUserSettingsObject = (BoltUserSettingsBolt)ConfigurationMasterMemory.ConfigurationDict[key];
                            serializer = new XmlSerializer(typeof(BoltUserSettingsBolt));
                            // The object is written into the empty doc through this XmlWriter, and
                            // the writer's output is added to doc when it is closed, which is why
                            // doc.Root is read only after this block.
                            using (XmlWriter writer = doc.CreateWriter())
                            {
                                serializer.Serialize(writer, boltUserSettingsObject);
                                writer.Close();
                            }
                            // XmlSerializer names the root after the type or its XmlRoot setting,
                            // so it is renamed to the section name the file uses. Attributes such
                            // as the serializer's namespace declarations stay on the element.
                            doc.Root.Name = "BoltUserSettings";
                            root = doc.Root;
                            // ReplaceWith swaps the old section for the new element in place, so
                            // its position among Root's children is kept. Element returns null
                            // when Root or the section is absent, and this call then throws.
                            xmlDoc.Element("Root").Element("BoltUserSettings").ReplaceWith(root);
                            break;

                        case "AppSettings":
                            BoltAppSettingsWindowsPosition boltAppSettingsObject = new BoltAppSettingsWindowsPosition();
                            boltAppSettingsObject = (BoltAppSettingsWindowsPosition)ConfigurationMasterMemory.ConfigurationDict[key];
                            serializer = new XmlSerializer(typeof(BoltAppSettingsWindowsPosition));
                            using (XmlWriter writer = doc.CreateWriter())
                            {
                                serializer.Serialize(writer, boltAppSettingsObject);
                                writer.Close();
                            }
                            doc.Root.Name = "AppSettings";
                            root = doc.Root;
                            xmlDoc.Element("Root").Element("AppSettings").ReplaceWith(root);
                            break;

                        case "WindowsPosition":
                            BoltUserSettingsTWSSettings windowsPosition = new BoltUserSettingsTWSSettings();
                            windowsPosition = (BoltUserSettingsTWSSettings)ConfigurationMasterMemory.ConfigurationDict[key];
                            serializer = new XmlSerializer(typeof(BoltUserSettingsTWSSettings));
                            using (XmlWriter writer = doc.CreateWriter())
                            {
                                serializer.Serialize(writer, windowsPosition);
                                writer.Close();
                            }
                            doc.Root.Name = "WindowsPosition";
                            root = doc.Root;
                            xmlDoc.Element("Root").Element("WindowsPosition").ReplaceWith(root);
                            break;
                    }
                    // Runs for any key, so an unrecognised key rewrites the loaded document with
                    // no section changed.
                    xmlDoc.Save(xmlPath);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "SaveUserConfiguration Method Failed");
            }
        }
    }
}
