using System.Runtime.CompilerServices;

namespace CommonFrontEnd.Global
{
    /// <summary>
    /// The settings files the main window reads from the working folder, their sections and keys, and the
    /// caller's place for the error log.
    /// </summary>
    public static partial class Global
    {
        public const string SETTINGSFILE_INI = "ClassiCalTWS.ini";
        public const string BOLT_INI = @"..\..\Bolt.ini";
        public const string ALERTFILE_INI = "Alerts.ini";
        public const string HELPFILENAME_CHM = "Help.chm";
        public const string ORDERSETTINGS_INI = "OrderSettings.ini";
        public const string INSTSETTINGS_INI = "InstSettings.ini";
        public const string ALLINDICES_INI = "AllIndices.ini";
        public const string BOW_INI = "Bow.ini";
        public const string CPR_INI = "CPR.ini";
        public const string CPRCUSTOMIZATION_INI = "CPRCustomization.ini";
        public const string CUSTOMIZECOLUMNFILE_INI = "CustomizeColumn.ini";
        public const string Admin_filename = "AdminTrade.dat";

        public const string USERACCESS = "UserAccess";
        public const string USERID = "UserId";
        public const string TERMINALID = "TerminalId";
        public const string ISEQUITYGROUP = "IsEquityGroup";
        public const string ROLENAME = "RoleName";
        public const string INSTTRADE_LOGINDATE_INI = "InstTradeLoginDate";
        public const string INITSplitter = "_";
        public const string MISCSETTING = "MiscSetting";
        public const string DefOE = "DefOE";
        public const string Version = "Version";
        public const string MainWindowVersion = "MainWindowVersion";

        public const string True = "True";
        public const string False = "False";
        public const string NoGetOrderFlag = "NoGetOrder";
        public const string CommonMessaginWindowLoop = "CommonMessaginWindowLoop";

        public static string GetCallerInformation([CallerMemberName] string member = "", [CallerFilePath] string file = "", [CallerLineNumber] int line = 0)
        {
            return System.IO.Path.GetFileName(file) + " " + member + " " + line;
        }
    }
}
