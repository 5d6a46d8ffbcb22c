/*
 * Holds one client's user record as plain read/write properties, each backed by a private field
 * with no checks, so any value, including null, can be assigned.
 */
using System;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
   public class EBowClientDetailsUMS
    {
        /// <summary>
        /// Reads as 0 on a new instance until a value is assigned.
        /// </summary>
        private long _usid;
        public long USID { get { return _usid; } set { _usid = value; } }
        /// <summary>
        /// The name, login, back-office and admin-id fields start out empty rather than null, so
        /// callers can read them on a new instance without a null check.
        /// </summary>
        private string _first_name = string.Empty;

        public string FirstName
        {
            get { return _first_name; }
            set { _first_name = value; }
        }
        private string _last_name = string.Empty;

        public string LastName
        {
            get { return _last_name; }
            set { _last_name = value; }
        }

        private string _login_id = string.Empty;
        public string LoginId
        {
            get { return _login_id; }
            set { _login_id = value; }
        }
        private string _backoffice_id = string.Empty;
        public string BackOfficeId
        {
            get { return _backoffice_id; }
            set { _backoffice_id = value; }
        }

        /// <summary>
        /// Unlike the fields above, these four have no initializer and read as null until set;
        /// CreatedAt stays a string, so no date parsing or format check happens here.
        /// </summary>
        private string _status;
        public string Status { get { return _status; } set { _status = value; } }
        private string _type;
        public string Type { get { return _type; } set { _type = value; } }
        private string _created_at;
        public string CreatedAt { get { return _created_at; } set { _created_at = value; } }
        private string _flag;
        public string Flag { get { return _flag; } set { _flag = value; } }
        private string _admin_us_id = string.Empty;
        public string AdminUsId { get { return _admin_us_id; } set { _admin_us_id = value; } }
    }
}
