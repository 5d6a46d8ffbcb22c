using System.Runtime.InteropServices;
using System.Text;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Base window of the front end's screens; also reads and writes the settings files.
    /// </summary>
    public class TitleBarHelperClass : System.Windows.Window
    {
        [DllImport("kernel32", CharSet = CharSet.Unicode)]
        public static extern int GetPrivateProfileString(string section, string key, string defaultValue, StringBuilder value, int size, string filePath);

        [DllImport("kernel32", CharSet = CharSet.Unicode)]
        public static extern long WritePrivateProfileString(string section, string key, string value, string filePath);
    }
}
