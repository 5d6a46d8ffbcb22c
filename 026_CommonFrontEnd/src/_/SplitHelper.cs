
/*
 * Keeps process-wide static state for end-of-day progress: completion flags for the split, parent
 * and OTP runs plus two skip counters. Since every member is static, all code reads and writes one
 * shared copy, and creating any instance resets that copy.
 */
namespace 슥
{
    internal class SplitHelper
    {
        /// <summary>
        /// Stores a free string; the constructor leaves it untouched, so it survives resets.
        /// </summary>
        static string _AnalyserUD;
        /// <summary>
        /// To notify the client about the update.
        /// </summary>
        public static string SplitAUD { get { return _AnalyserUD; } set { _AnalyserUD = value; } }

        static bool _SplitEODCompleted;
        public static bool IsSplitEODCompleted { get => _SplitEODCompleted; set => _SplitEODCompleted = value; }

        static bool _ParentEODCompleted;
        public static bool IsParentEODCompleted { get => _ParentEODCompleted; set => _ParentEODCompleted = value; }

        static bool _OTPEoDComplete;
        public static bool IsOTPEODCompleted { get => _OTPEoDComplete; set => _OTPEoDComplete = value; }

        /// <summary>
        /// Plain counters with no bounds or overflow checks; only the constructor sets them back to
        /// zero.
        /// </summary>
        static int _ParentSkipCount_i;
        public static int ParentSkipCount_i { get => _ParentSkipCount_i; set => _ParentSkipCount_i = value; }

        static int _SplitSkipCount_i;
        public static int SplitSkipCount_i { get => _SplitSkipCount_i; set => _SplitSkipCount_i = value; }

        /// <summary>
        /// Initializes all the flags to false.
        /// </summary>
        public SplitHelper()
        {
            // Every new SplitHelper clears the shared flags and counters, so creating an instance
            // partway through an end-of-day run wipes progress already recorded.
            IsParentEODCompleted = false;
            IsSplitEODCompleted = false;
            IsOTPEODCompleted = false;

            ParentSkipCount_i = 0;
            SplitSkipCount_i = 0;
        }
    }
}
