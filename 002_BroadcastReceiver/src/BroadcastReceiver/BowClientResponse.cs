/*
 * Holds one client record as properties with expression-bodied accessors over private fields, with
 * no validation on any setter.
 */
using System;

namespace BroadcastReceiver
{
    public unsafe class BowClientResponse
    {
        /// <summary>
        /// USID is an int, while AdminUsId is a string, so comparing the two needs a conversion
        /// first.
        /// </summary>
        private int usid;
        public int USID { get => usid; set => usid = value; }

        /// <summary>
        /// Most string fields start as string.Empty, so they can be read without a null check;
        /// CreatedAt and Flag have no initializer and start as null.
        /// </summary>
        private string firstName = string.Empty;
        public string FirstName { get => firstName; set => firstName = value; }

        private string lastName = string.Empty;
        public string LastName { get => lastName; set => lastName = value; }

        private string loginId = string.Empty;
        public string LoginId { get => loginId; set => loginId = value; }

        private string backOfficeId = string.Empty;
        public string BackOfficeId { get => backOfficeId; set => backOfficeId = value; }

        private string status = string.Empty;
        public string Status { get => status; set => status = value; }

        private string type = string.Empty;
        public string Type { get => type; set => type = value; }

        private string createdAt;
        public string CreatedAt { get => createdAt; set => createdAt = value; }

        private string flag;
        public string Flag { get => flag; set => flag = value; }

        private string adminUsId = string.Empty;
        public string AdminUsId { get => adminUsId; set => adminUsId = value; }
    }
}
