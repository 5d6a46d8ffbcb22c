using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Reads an ini file into sections and keys, and writes it back. A missing file reads as
    /// empty; section and key names are matched without regard to case.
    /// </summary>
    public class IniParser
    {
        private readonly string iniFilePath;

        // Sections and their keys in file order, so that a saved file keeps its layout.
        private readonly List<string> sections = new List<string>();
        private readonly Dictionary<string, List<KeyValuePair<string, string>>> keyPairs =
            new Dictionary<string, List<KeyValuePair<string, string>>>(StringComparer.OrdinalIgnoreCase);

        public IniParser(string iniPath)
        {
            iniFilePath = iniPath;
            if (!File.Exists(iniPath))
                return;
            string currentRoot = null;
            foreach (string rawLine in File.ReadAllLines(iniPath))
            {
                string strLine = rawLine.Trim();
                if (strLine == "" || strLine.StartsWith(";"))
                    continue;
                if (strLine.StartsWith("[") && strLine.EndsWith("]"))
                {
                    currentRoot = strLine.Substring(1, strLine.Length - 2).Trim();
                    Section(currentRoot);
                }
                else
                {
                    int equal = strLine.IndexOf('=');
                    string key = equal < 0 ? strLine : strLine.Substring(0, equal).Trim();
                    string value = equal < 0 ? null : strLine.Substring(equal + 1).Trim();
                    AddSetting(currentRoot ?? "ROOT", key, value);
                }
            }
        }

        private List<KeyValuePair<string, string>> Section(string sectionName)
        {
            List<KeyValuePair<string, string>> pairs;
            if (!keyPairs.TryGetValue(sectionName, out pairs))
            {
                pairs = new List<KeyValuePair<string, string>>();
                keyPairs.Add(sectionName, pairs);
                sections.Add(sectionName);
            }
            return pairs;
        }

        /// <summary>
        /// The value of a key, or null when the section or the key is not there.
        /// </summary>
        public string GetSetting(string sectionName, string settingName)
        {
            List<KeyValuePair<string, string>> pairs;
            if (sectionName == null || settingName == null || !keyPairs.TryGetValue(sectionName, out pairs))
                return null;
            foreach (KeyValuePair<string, string> pair in pairs)
                if (string.Equals(pair.Key, settingName, StringComparison.OrdinalIgnoreCase))
                    return pair.Value;
            return null;
        }

        /// <summary>
        /// Adds a key or replaces its value; SaveSettings writes it to a file.
        /// </summary>
        public void AddSetting(string sectionName, string settingName, string settingValue)
        {
            List<KeyValuePair<string, string>> pairs = Section(sectionName);
            int index = pairs.FindIndex(p => string.Equals(p.Key, settingName, StringComparison.OrdinalIgnoreCase));
            if (index >= 0)
                pairs[index] = new KeyValuePair<string, string>(pairs[index].Key, settingValue);
            else
                pairs.Add(new KeyValuePair<string, string>(settingName, settingValue));
        }

        /// <summary>
        /// Adds a key without a value.
        /// </summary>
        public void AddSetting(string sectionName, string settingName)
        {
            AddSetting(sectionName, settingName, null);
        }

        public void SaveSettings(string newFilePath)
        {
            StringBuilder text = new StringBuilder();
            foreach (string section in sections)
            {
                text.Append('[').Append(section).Append(']').AppendLine();
                foreach (KeyValuePair<string, string> pair in keyPairs[section])
                {
                    text.Append(pair.Key);
                    if (pair.Value != null)
                        text.Append('=').Append(pair.Value);
                    text.AppendLine();
                }
                text.AppendLine();
            }
            File.WriteAllText(newFilePath, text.ToString());
        }

        public void SaveSettings()
        {
            SaveSettings(iniFilePath);
        }
    }
}
