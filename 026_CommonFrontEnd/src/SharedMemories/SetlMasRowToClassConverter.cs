using System;
using System.Globalization;
using CommonFrontEnd.Global;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// Reads the settlement master's rows: which row is the settlement of the login date.
    /// </summary>
    public class SetlMasRowToClassConverter
    {
        /// <summary>The culture the row's dates are read in.</summary>
        public IFormatProvider provider = CultureInfo.InvariantCulture;

        /// <summary>
        /// True when the row's date (Field3, dd-MM-yyyy) is the login date, so that its settlement
        /// number (Field2) is the one trades of today belong to.
        /// </summary>
        public bool CheckFRSetlMas(SetlMas row)
        {
            DateTime date;
            if (row == null || string.IsNullOrEmpty(row.Field3))
                return false;
            if (!DateTime.TryParseExact(row.Field3.Trim(), "dd-MM-yyyy", provider, DateTimeStyles.None, out date))
                return false;
            return date.Date == UtilityLoginDetails.GETInstance.TodaysDateTime.Date;
        }
    }
}
