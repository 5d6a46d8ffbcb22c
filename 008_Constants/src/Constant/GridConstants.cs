using System;

namespace Constant
{
    /// <summary>
    /// Display defaults and enums for the price grid. The fields are static but not readonly, so
    /// any assignment at runtime changes the value for every grid that reads it afterwards.
    /// </summary>
    public class GridConstants
    {
        public GridConstants()
        {
        }

        /// <summary>
        /// This is a relative path, so it resolves against the process's current directory rather
        /// than the assembly's folder.
        /// </summary>
        public static String FILE_NAME = "srcdirs/Constant/src/constants/string_directory.xml";
        /// <summary>
        /// The font is written as a comma-separated name, size and style string. Keep that shape if
        /// another font is swapped in.
        /// </summary>
        public static String GridLinesColor = "GridLinesColor";
        public static String GridFont = "Verdana,12,style=Regular";
        /// <summary>
        /// Row and cell selection use the same colour, so a selected cell only stands out from its
        /// row if one of the two is changed.
        /// </summary>
        public static String RowSelectBGColor = "#CCCCFF"; //Blue
        public static String CellSelectBGColor = "#CCCCFF"; //Blue
        public static String ScripAlertBGColor = "#1D8348"; //Green Sea
        /// <summary>
        /// Colours are six-digit hex RGB strings with no alpha part.
        /// </summary>
        public static String BGColor = "#000000"; //Black
        public static String FGColor = "#FFFFFF"; //White
        /// <summary>
        /// The Up, Down and Nochange groups each set four fill and border colours plus a font
        /// colour. Which of these a cell uses depends on FillStyleBorder.
        /// </summary>
        public static String UpFillBGColor = "#42C407"; //Green
        public static String UpBorderBGColor = "#090B08"; //Black
        public static String UpFillFGColor = "#FFFFFF";
        public static String UpBorderFGColor = "#2ABB7F"; //Dark Turquoise
        public static String UpFontColor = "#00EE27"; //Green
        public static String DownFillFGColor = "#FFFFFF";
        public static String DownBorderFGColor = "#1DBBB9";
        public static String DownFillBGColor = "#FF0000";
        public static String DownBorderBGColor = "#000000";
        public static String DownFontColor = "#FF3D3D"; //Red
        public static String NochangeFillBGColor = "#F7CE3D";
        public static String NochangeBorderBGColor = "#090A09";
        public static String NochangeFillFGColor = "#FFFFFF";
        public static String NochangeBorderFGColor = "#FFFFFF";
        public static String NoChangeFontColor = "#F9F9F9"; //Clouds

        /// <summary>
        /// This is a packed style string in which '#' separates groups and ':' separates values.
        /// Its layout is fixed, so editing any single value shifts the meaning of every value after
        /// it.
        /// </summary>
        public static String MWTickStyle = "#0C4D9D:1:10:2:23:9#FEFEFE:1:11:2:23:9:FEFEFE:0:0:5:5:0:4:-40:3:0:0:0:20:0:35:0:-165:7:20:17:-45:5:75:2:10:24:-12:1070#1D1D1D:2:87:-1:14:9:1D1D1D:235:235:0:0:0:0:0:5:0:55:1:0:0:0:0:0:0:0#1D1D1D:2:85:-1:14:9:000000:338:148:0:0:0:0:0:0:8:55:-1:1070#000011:2:00100001000001001:3:0100001000000000:2:-1:000011:380:3:0:0:0:0:0:0:0:8:-1:00100001000001001:3:-1:1267723950:1P2P3P3P#164D94:1:87:-1:14:9:54AECD:1:8:-1:14:11:48B8D2#164D94:1:86:-1:14:BBEFFF:1:25:-1:14:6:1A5297:1:39:-1:11:8:8DADD0:1:23:1:14:0:-1";

        /// <summary>
        /// NONE is 0, so a default or uninitialised CellState reads as no state.
        /// </summary>
        public enum CellState
        {
            NONE = 0,
            Up,
            DOWN,
            NOCHANGE,
            CELL_STATE_UP,
            CELL_STATE_DOWN,
            CELL_STATE_NOCHANGE,
            CELL_STATE_NOCHANGE_DUETO_EMPTY_LTP,
            // the multi-leg market watch's cell states (027 MWData, MWRef)
            Same, Null, HIGH, LOW, UNCHANGED, UNKNOWN,
        }

        /// <summary>
        /// The price grid's sorts start at 1; the multi-leg market watch reads 0 as no sort.
        /// </summary>
        public enum SortType
        {
            NoSort = 0x1,
            FixedPeriodBased = 0x2,
            OnEveryTick = 0x3,
            // the multi-leg market watch's sorts (027 MarketWatchHelper): none, on a column at a
            // fixed interval, and no sort but the rows refreshed at an interval
            NONE = 0x0,
            CUSTOM_SORT = 0x2,
            NO_SORT_UPDATE_ON_INTERVAL = 0x4
        }

        /// <summary>
        /// NONE is 0, so default(SortDirection) means unsorted. The member spelled DESENDING must
        /// be used exactly as written.
        /// </summary>
        public enum SortDirection
        {
            NONE = 0x0,
            ASCENDING = 0x1,
            DESENDING = 0x2
        }

        public enum TextAlignment
        {
            LEFT = 0x0,
            RIGHT = 0x1,
            CENTER = 0x2
        }

        public const int KEYPRESS_DURATION = 1;
        /// <summary>
        /// The type codes are strings, not ints, so comparisons must be against "1", "2" and "3" as
        /// text.
        /// </summary>
        public const string TYPE_ONE = "1";
        public const string TYPE_TWO = "2";
        public const string TYPE_THREE = "3";

        /// <summary>
        /// The numbers are explicit. They may be stored or sent as integers, so existing values
        /// must keep their numbers and new members should go at the end.
        /// </summary>
        public enum DataType
        {
            DATA_TYPE_ALPHA = 0,
            DATA_TYPE_STRING = 1,
            DATA_TYPE_INTEGER = 2,
            DATA_TYPE_DOUBLE = 3,
            DATA_TYPE_DATE = 4,
            DATA_TYPE_DATE_TIME = 5,
            DATA_TYPE_TIME = 6,
            DATA_TYPE_PURE_DATE = 7,
            DATA_TYPE_PURE_DATE_TIME = 8,
            DATA_TYPE_PURE_TIME = 9,
            DATA_TYPE_EXPIRY_DATE = 10,
            DATA_TYPE_BOOLEAN = 11,
            // the multi-leg market watch's cell types (027 MWData, MWRef, MarketWatchHelper)
            Text, Price, ImpliedVol, STRING, NUM, DATE, DataType_Readonly, DataType_FormulaColumn, DataType_IsTradable, DataType_BookType,
        }

        /// <summary>
        /// The value selects which of the Up, Down or Nochange colours a changed cell uses.
        /// </summary>
        public enum FillStyleBorder
        {
            ONLYFONTCOLOR = 0, //Update only the font color
            FILLBORDER = 1,       //Change the color of the font as well as fill the borders
            FILLBACKGROUND = 2,    //Change the color of the font as well as fill the background of cell
            Both = 3,             // fill the border and the background of a changed cell
            Even = 4,             // the market watch's shading items: even and uneven shading
            Uneven = 5
        }

        /// <summary>
        /// These are plain ints rather than an enum. ONE_BELOW_OTHER and ARBITRAGE_MW are both 1,
        /// so the compiler will not catch a layout constant passed where a market watch type is
        /// expected.
        /// </summary>
        public const int SIDE_BY_SIDE = 2;
        public const int ONE_BELOW_OTHER = 1;
        /// <summary>
        /// NORMAL_MW is 0, so an unset int reads as the normal market watch.
        /// </summary>
        public const int NORMAL_MW = 0;
        public const int ARBITRAGE_MW = 1;
        public const int GENERICARBITRAGE_MW = 2;
    }
}
