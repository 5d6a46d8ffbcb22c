namespace Constants
{
    using System;

    /// <summary>The texts of the main window's contract checks.</summary>
    public class MessegeStrings
    {
        public const String InvalidToken = "The token is not valid.";
        public const String InvalidContractToken = "The contract token is not valid.";
    }

    /// <summary>Separators and blanks of the main window's keys.</summary>
    public class Controls
    {
        public const String strTILDA = "~";
        public const String strBLANK = "";
    }

    /// <summary>Separators of scrip codes (token, exchange, market) and lists.</summary>
    public class Delimiter
    {
        public const String SCRIPCODEDELIMSTR = "^";
        public const String DELIMETER_HASH = "#";
        public const String PIPE_CHAR = "|";
    }

    /// <summary>Folders below the program's folder.</summary>
    public class PathConstants
    {
        public const String USER_FILES_PATH = "\\UserFiles\\";
        public const String CONFIG_PATH = "\\Config\\";
    }

    /// <summary>The names of a scrip's price fields.</summary>
    public class ScriptConstants
    {
        public const String LTP_TEXT = "LTP";
    }

    /// <summary>The texts a blank field shows and the default volume of a currency derivative order (lots).</summary>
    public class AppConstants
    {
        public const String DEFAULTTEXT = "";
        public const String CDS_DEFAULT_VOLUME = "1";
        public const String NOTAPPLICABLE = "NA";
        // The real-time data application beside the program: its exe, process name and config
        // file, whose global data settings node holds the server addresses as key/value pairs.
        public const String EXEREALTIMEAPP = "\\RealTime.exe";
        public const String REALTIMEPROCESS = "RealTime";
        public const String REALTIMECONFIGPATH = "\\";
        public const String XMLCONFIG = "\\RealTime.exe.config";
        public const String GLOBALDATASETTINGSNODE = "configuration/appSettings";
        public const String KEY = "key";
        public const String VALUE = "value";
        public const String BRPRIMARYIP = "BRPrimaryIP";
        public const String NJPRIMARYIP = "NJPrimaryIP";
        public const String BRSECONDARYIP = "BRSecondaryIP";
        public const String NJSECONDARYIP = "NJSecondaryIP";
        public const String LANGCULTUREEN = "en-US";
        public const String STAPONL = "STAPONL";
        // Window titles that the font routine tells windows apart by.
        public const String BUYSELL = "Buy/Sell";
        public const String BLOOMBERG = "Bloomberg";
        public const String SLIPPANEL = "Slip Panel";
        public const String OFFALIAS = "Off Alias";
        public const String BASS = "Bass";
        public const String EMAILPREFERENCES = "Email Preferences";
        public const String PERSONALINFORMATION = "Personal Information";
        public const String APPLYMETALCARD = "Apply Metal Card";
        public const String PSUSRECGOVTINDTXFORMS = "PSU Rec Govt Ind Tx Forms";
        public const String EULADIALOG = "EULA";
    }

    /// <summary>The titles of windows.</summary>
    public class TitleStrings
    {
        public const String EXCHANGERRORMESSAGES = "Exchange Error Messages";
    }

    /// <summary>The names of the chart windows' panels.</summary>
    public class ChartingConstants
    {
        public const String ALARMPANEL = "AlarmPanel";
    }

    /// <summary>The servlets of the login window's side requests.</summary>
    public class RequestTypeKey
    {
        public const String GET_DATA_COMMON_CLASS = "/GetDataCommonClass";
        public const String _2FA_Authentication = "/AuthenticationMode";
        public const String CHANGE_CUSTOMER_ID = "/ChangeCustomerId";
    }
}
