using System;

namespace Constants
{
    /// <summary>
    /// The market watch constants that the main program's multi-leg market watch reads and the
    /// class does not hold. PREFIX_ADJUSTED separates the token, exchange id and market id of a
    /// leg's key, as the other market watch splits the same key ("^"); each other text is a
    /// placeholder made from its own name.
    /// </summary>
    public partial class MarketwatchConstants
    {
        public static String PREFIX_ADJUSTED = "^";
        public static String COL_EXCHANGEID = nameof(COL_EXCHANGEID);
        public static String COL_EXPIRYDATE = nameof(COL_EXPIRYDATE);
        public static String COL_INSTRUMENTNAME = nameof(COL_INSTRUMENTNAME);
        public static String COL_LEGID = nameof(COL_LEGID);
        public static String COL_MARKETID = nameof(COL_MARKETID);
        public static String COL_OPTIONTYPE = nameof(COL_OPTIONTYPE);
        public static String COL_ROWNO = nameof(COL_ROWNO);
        public static String COL_SERIES = nameof(COL_SERIES);
        public static String COL_STRIKEPRICE = nameof(COL_STRIKEPRICE);
        public static String COL_SYMBOL = nameof(COL_SYMBOL);
        public static String COL_TIMEQUEUESEQUENCE = nameof(COL_TIMEQUEUESEQUENCE);
        public static String COL_TOKEN = nameof(COL_TOKEN);
        public static String MSG_ACTIVE_MW = nameof(MSG_ACTIVE_MW);
        public static String MSG_OFF = nameof(MSG_OFF);
        public static String MSG_SELECTED_KEY_EXCH = nameof(MSG_SELECTED_KEY_EXCH);
        public static String MSG_SELECTED_KEY_STRING = nameof(MSG_SELECTED_KEY_STRING);
        public static String TEXT_LABEL_SERIES = nameof(TEXT_LABEL_SERIES);
        public static String TEXT_LABEL_SYMBOL_COLUMN = nameof(TEXT_LABEL_SYMBOL_COLUMN);
        public static String VAL_BROADCAST_ADD_SCRIP = nameof(VAL_BROADCAST_ADD_SCRIP);
        public static String VAL_SET_COLUMNS = nameof(VAL_SET_COLUMNS);
        public static String VAL_SET_COLUMNS_SEPARATOR = nameof(VAL_SET_COLUMNS_SEPARATOR);
    }
}
