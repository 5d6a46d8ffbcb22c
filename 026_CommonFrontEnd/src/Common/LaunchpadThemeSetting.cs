/*
 * Holds theme colour components as static integers, filled by ReadColorSettingsInGlobalVars from
 * pipe-separated RGB strings that a UtilityThemeSetting loads. Until that method succeeds, every
 * field keeps the C# default of 0. ReadUserMWColorFile builds a per-user path but reads nothing.
 * Nothing in this class calls that method or uses the path.
 */
using System;
using System.Windows.Controls;
using Utilities;
using UtilitiesHelper = Utilities.UtilitiesHelper;
using Infrastructure;
using System.Windows;

namespace CommonFrontEnd.Common
{
    public static class LaunchpadThemeSetting
    {
        /// <summary>
        /// Taken from indexes 3 to 5 of the theme RGB list.
        /// </summary>
        public static int gintMajorGrade1R;
        public static int gintMajorGrade1G;
        public static int gintMajorGrade1B;

        /// <summary>
        /// Taken from indexes 6 to 8 of the theme RGB list.
        /// </summary>
        public static int gintMajorGrade2R;
        public static int gintMajorGrade2G;
        public static int gintMajorGrade2B;

        /// <summary>
        /// Taken from indexes 0 to 2 of the theme RGB list, so these come first in the string.
        /// </summary>
        public static int gintMinorR;
        public static int gintMinorG;
        public static int gintMinorB;

        /// <summary>
        /// Taken from the separate font RGB string, indexes 0 to 2.
        /// </summary>
        public static int gintFontR;
        public static int gintFontG;
        public static int gintFontB;

        /// <summary>
        /// Set only by ReadUserMWColorFile; null until that method runs.
        /// </summary>
        public static string gstruserMWColorFile;

        public static void ReadUserMWColorFile() {
            // Only the path is stored. For example, a user id of 42 gives StartupPath +
            // "\Win42.ini".
            gstruserMWColorFile = System.Windows.Forms.Application.StartupPath + "\\Win" + UtilitiesHelper.UtilityLoginDetails.GETInstance.UserId.ToString() + ".ini";
        }

        public static void ReadColorSettingsInGlobalVars()
        {
            UtilityThemeSetting themeSetting = new UtilityThemeSetting();
            try
            {
                themeSetting.ReadSettings();
                // The string needs at least nine integers. For example,
                // "10|20|30|40|50|60|70|80|90" sets gintMinorR to 10 and gintMajorGrade2B to 90.
                // Extra values are ignored.
                string[] strarrScanRGBs = themeSetting.StrThemeRGBs.Split('|');

                gintMinorR = Convert.ToInt32(strarrScanRGBs[0]);
                gintMinorG = Convert.ToInt32(strarrScanRGBs[1]);
                gintMinorB = Convert.ToInt32(strarrScanRGBs[2]);

                gintMajorGrade1R = Convert.ToInt32(strarrScanRGBs[3]);
                gintMajorGrade1G = Convert.ToInt32(strarrScanRGBs[4]);
                gintMajorGrade1B = Convert.ToInt32(strarrScanRGBs[5]);

                gintMajorGrade2R = Convert.ToInt32(strarrScanRGBs[6]);
                gintMajorGrade2G = Convert.ToInt32(strarrScanRGBs[7]);
                gintMajorGrade2B = Convert.ToInt32(strarrScanRGBs[8]);

                // The font string needs at least three integers; values after the third are
                // ignored.
                string[] strarrFontRGBs = themeSetting.StrThemeFontRGBs.Split('|');
                gintFontR = Convert.ToInt32(strarrFontRGBs[0]);
                gintFontG = Convert.ToInt32(strarrFontRGBs[1]);
                gintFontB = Convert.ToInt32(strarrFontRGBs[2]);


            }
            catch (Exception exa)
            {
                // A missing index or non-numeric value is logged and swallowed. Fields assigned
                // before the failure keep their new values, and the rest keep their old ones.
                Logger.WriteLog("Error: " + exa.StackTrace + exa.Message);
            }
            finally
            {
                themeSetting = null;
            }
        }
    }
}
