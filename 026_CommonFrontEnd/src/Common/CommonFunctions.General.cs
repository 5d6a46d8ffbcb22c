/*
 * Holds shared static state that the screens read and write: block lists, basket counters, message
 * collections and per-segment login flags. It also has date, text and logging helpers. Dates are
 * parsed against a fixed list of formats before a general fallback, and CompareDate encodes how
 * two dates differ in a single number. Log lines are appended to daily files under a Logs folder,
 * and every append goes through one lock. The fields themselves have no synchronisation.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Dates, log files, session flags and the lists that the batch and basket screens fill.
    /// </summary>
    public static partial class CommonFunctions
    {
        /// <summary>
        /// The member order sets the login flag index: CM 0, DER 1, CUR 2, NCM 3, COM 4.
        /// </summary>
        public enum GetSegTypeEnum { CM, DER, CUR, NCM, COM }

        /// <summary>
        /// The path is built from the working directory at type initialisation, not from the
        /// program folder, and it ends with a separator.
        /// </summary>
        public static string LogBasePath = Path.Combine(Environment.CurrentDirectory, "Logs") + Path.DirectorySeparatorChar;
        public static string OfflineClientMaster = "_ClientMaster.txt";
        public static string SFTPUser = string.Empty;
        public static string SFTPPassword = string.Empty;

        public static List<string> ScripBlockLst = new List<string>();
        public static bool Scrip4L6LBlock;
        public static List<int> ScripCodeLists = new List<int>();
        public static List<int> TouchLineScripQueryList = new List<int>();
        public static bool BasketOERequest;
        public static int BasketOERequestCount;
        public static bool BasketProfRequest;
        public static int BasketProfRequestCount;
        public static ObservableCollection<string> ErrorCollection = new ObservableCollection<string>();
        public static ObservableCollection<string> SuccessCollection = new ObservableCollection<string>();
        public static int TotalErrorCount;
        public static int TotalWarningCount;
        public static int WarningCount;
        public static bool IsTimeSettingEnabled;

        /// <summary>Logged in per segment (GetSegTypeEnum order).</summary>
        private static readonly bool[] loginStatus = new bool[Enum.GetValues(typeof(GetSegTypeEnum)).Length];

        public static void setLoginStatus(int segment, bool loggedIn)
        {
            // An out-of-range segment is ignored without an error.
            if (segment >= 0 && segment < loginStatus.Length)
                loginStatus[segment] = loggedIn;
        }

        public static bool getLoginStatus(int segment)
        {
            // An out-of-range segment reads as false, the same as not logged in.
            return segment >= 0 && segment < loginStatus.Length && loginStatus[segment];
        }

        public static DateTime GetDate() { return DateTime.Now; }

        public static DateTime GetCurrentTime() { return DateTime.Now; }

        public static string GetTodaysDateNonDBTime() { return DateTime.Now.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture); }

        /// <summary>
        /// The formats are tried in order against the whole trimmed text. MM/dd/yyyy is reached
        /// only when dd/MM/yyyy fails, for example when the second number is above 12.
        /// </summary>
        private static readonly string[] dateFormats = { "dd/MM/yyyy", "dd-MM-yyyy", "dd-MMM-yyyy", "ddMMyyyy", "yyyyMMdd", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "MM/dd/yyyy" };

        private static DateTime ParseDate(string date)
        {
            DateTime value;
            if (DateTime.TryParseExact((date ?? string.Empty).Trim(), dateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, out value)) return value;
            // The fallback is DateTime.Parse in the invariant culture, which throws on text it
            // cannot read and on null.
            return DateTime.Parse(date, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Compares two dates: 0 when equal; when the first is later, 1 (a later year), 2 (a later
        /// month of the year) or 5 (a later day of the month); when it is earlier -1, 3 or 6.
        /// </summary>
        public static int CompareDate(string first, string second)
        {
            // Both dates are parsed first, so bad text throws before any comparison. Time of day
            // is ignored. Example: same year and month, day 15 against day 20 returns 6.
            DateTime a = ParseDate(first), b = ParseDate(second);
            if (a.Year != b.Year) return a.Year > b.Year ? 1 : -1;
            if (a.Month != b.Month) return a.Month > b.Month ? 2 : 3;
            if (a.Day != b.Day) return a.Day > b.Day ? 5 : 6;
            return 0;
        }

        public static int CompareDateSettmaster(string first, string second) { return CompareDate(first, second); }

        public static string SetSortedDate(string date)
        {
            DateTime value;
            // A recognised date becomes yyyyMMdd, which sorts correctly as text. Unrecognised text
            // is returned unchanged; there is no Parse fallback here, so this never throws.
            return DateTime.TryParseExact((date ?? string.Empty).Trim(), dateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, out value) ? value.ToString("yyyyMMdd", CultureInfo.InvariantCulture) : date;
        }

        public static bool OnlyNumeric(string text)
        {
            // char.IsDigit also accepts decimal digits from other scripts, not only 0 to 9. Null
            // or empty text gives false.
            return !string.IsNullOrEmpty(text) && text.All(char.IsDigit);
        }

        public static string RegexNumeric() { return "^[0-9]*$"; }

        public static string RegexAlphabets() { return "^[a-zA-Z]*$"; }

        public static string RegexNumericAlphabetSlashDot() { return "^[a-zA-Z0-9/.]*$"; }

        public static string BuySellFullName(string buySell)
        {
            // Anything that does not start with S after trimming, in any case, counts as Buy,
            // including null and empty text.
            return (buySell ?? string.Empty).Trim().ToUpperInvariant().StartsWith("S") ? "Sell" : "Buy";
        }

        /// <summary>
        /// The request type of an add/update/delete flag.
        /// </summary>
        public static string GetAUDDetails(string audFlag)
        {
            switch ((audFlag ?? string.Empty).Trim().ToUpperInvariant())
            {
                case "A": return "Add";
                case "U": return "Update";
                case "D": return "Delete";
                // An unknown flag is returned unchanged, and a null flag returns null.
                default: return audFlag;
            }
        }

        public static string GetCurrentMethod()
        {
            // Frame 1 is the method that called GetCurrentMethod. The result is "Type.Name", or
            // ".Name" when there is no declaring type.
            MethodBase method = new StackFrame(1).GetMethod();
            return method == null ? string.Empty : method.DeclaringType?.Name + "." + method.Name;
        }

        /// <summary>
        /// Passing false leaves out the UTF-8 byte-order mark.
        /// </summary>
        public static Encoding PipeFormatEncoder() { return new UTF8Encoding(false); }

        private static void AppendLine(string fileName, string line)
        {
            try
            {
                // Creates the Logs folder on every call; this does nothing when the folder already
                // exists.
                Directory.CreateDirectory(LogBasePath);
                // The private login array doubles as the lock object, so appends from different
                // threads of this process do not interleave. Only IOException is caught;
                // UnauthorizedAccessException still propagates.
                lock (loginStatus)
                    File.AppendAllText(Path.Combine(LogBasePath, fileName), line + Environment.NewLine);
            }
            catch (IOException ex)
            {
                Infrastructure.Logger.WriteLog(ex.Message);
            }
        }

        /// <summary>
        /// Appends a line to the day's log of the front end.
        /// </summary>
        public static void LogMessage(string message)
        {
            // One file per day, named from yyyyMMdd; each line starts with the time to the
            // millisecond and a pipe.
            AppendLine("FrontEnd_" + DateTime.Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + ".txt", DateTime.Now.ToString("HH:mm:ss.fff", CultureInfo.InvariantCulture) + "|" + message);
        }

        /// <summary>
        /// Appends a rejected institution instruction to the day's institution error log.
        /// </summary>
        public static void WriteIntoInstitueErrorLogFile(string category, string screen, string column1, string column2, string column3, string column4, string message, long parentInstructionID, long splitInstructionID)
        {
            // Join writes null arguments as empty fields, so every line keeps ten pipe-separated
            // columns.
            AppendLine("InstitutionError_" + DateTime.Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + ".txt",
                string.Join("|", DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture), category, screen, column1, column2, column3, column4, message, parentInstructionID, splitInstructionID));
        }
    }
}
