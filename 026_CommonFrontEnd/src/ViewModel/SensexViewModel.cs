/*
 * A plain data holder with only settable auto-properties and no logic; it has no change
 * notification, so a bound view will not pick up later property changes on its own.
 */
using CommonFrontEnd.Common;
using Utilities.UtilitiesHelper;

namespace CommonFrontEnd.ViewModel
{
    public class SensexViewModel
    {

        
        /// <summary>
        /// The broadcast time is kept both as a string and as separate hour, minute and second
        /// integers, and nothing here keeps them consistent.
        /// </summary>
        public int broadcast {get; set; }
        public string broadcastTime { get; set; }
        public int broadcastCounter { get; set; }
        public bool isShrink { get; set; }
        public int broadcastHour { get; set; }
        public int broadcastMinute { get; set; }
        public int broadcastSecond { get; set; }
        public int broadcastSessionIdentifier { get; set; }
        public double previousCloseSensex { get; set; }
        public double currentBroadcast { get; set; }
        public int broadcastIndexCode { get; set; }
        public bool isDummy { get; set; }
    }
}
