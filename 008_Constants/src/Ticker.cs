/*
 * Gives the ticker its action name, three parameter keys, and timing and drawing numbers.
 */
using System;

namespace Constants
{
    public class Ticker
    {
        public static String SERVLET_NAME_NSE_TICKER = "getNseTicker";
        public static String TICKER_SEGMENT = "ticker_segment";
        public static String TICKER_EXCHANGE = "ticker_exchange";
        public static String GROUP_ID = "group_id";

        /// <summary>
        /// TICKER_REQUEST_DELAY is 3000 times TICKER_EXCEPTION_DELAY and TICKER_MOVE_DELAY, which
        /// are both 100.
        /// </summary>
        public static int TICKER_REQUEST_DELAY = 300000;
        public static int TICKER_EXCEPTION_DELAY = 100;
        /// <summary>
        /// These three values are ints, not chars, so a caller must cast them, as in (char)9650, to
        /// get the symbol to draw.
        /// </summary>
        public static int UP_CHAR_INTERGER = 9650;
        public static int DOWN_CHAR_INTEGER = 9660;
        public static int NOCHANGE_CHAR_INTEGER = 9632;
        public static int DELTA_X = 5;
        public static int TICKER_MOVE_DELAY = 100;
        
    }
}
