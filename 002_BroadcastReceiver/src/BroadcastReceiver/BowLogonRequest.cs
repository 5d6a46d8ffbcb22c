/*
 * Holds logon credentials as strings plus a date-time; the System import supplies DateTime.
 */
using System;

namespace BroadcastReceiver
{
    public unsafe class BowLogonRequest
    {
        private string bowUserID;
        public string BowUserID
        {
            get { return bowUserID; }
            set { bowUserID = value; }
        }

        private string bowPassword;
        public string BowPassword
        {
            get { return bowPassword; }
            set { bowPassword = value; }
        }

        /// <summary>
        /// If never set, this field keeps DateTime's default of DateTime.MinValue, not the current
        /// time.
        /// </summary>
        private DateTime bowtodaysdatetime;
        public DateTime BOWTodaysDateTime
        {
            get { return bowtodaysdatetime; }
            set { bowtodaysdatetime = value; }
        }

    }
}
