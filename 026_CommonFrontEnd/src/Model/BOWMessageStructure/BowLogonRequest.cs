/*
 * Holds the values for a logon request: user ID, password and a date-time, each a plain property
 * with no checks.
 */
using System;

namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BowLogonRequest
    {
        private string bowUserID;
        private string bowPassword;
        /// <summary>
        /// Left unset, this is default(DateTime), that is DateTime.MinValue, so the code building a
        /// request must assign it.
        /// </summary>
        private DateTime bowTodaysDateTime;

        public string BowUserID
        {
            get
            {
                return bowUserID;
            }
            set
            {
                bowUserID = value;
            }
        }

        public string BowPassword
        {
            get
            {
                return bowPassword;
            }
            set
            {
                bowPassword = value;
            }
        }

        public DateTime BOWTodaysDateTime
        {
            get
            {
                return bowTodaysDateTime;
            }
            set
            {
                bowTodaysDateTime = value;
            }
        }
    }
}
