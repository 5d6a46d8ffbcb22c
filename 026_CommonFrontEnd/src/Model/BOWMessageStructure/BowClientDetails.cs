/*
 * Holds one client record as a mutable set of properties, each passing straight through to its
 * backing field with no validation or shared state, so callers may set them in any order.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BowClientDetails
    {
        /// <summary>
        /// Strings start empty rather than null and the id at zero, so a new record reads as unset
        /// without null checks; setters still accept null and return it unchanged.
        /// </summary>
        private long usId = 0;
        private string firstName = string.Empty;
        private string lastName = string.Empty;
        private string loginId = string.Empty;
        private string backOfficeId = string.Empty;
        private string status = string.Empty;
        private string type = string.Empty;
        /// <summary>
        /// MinValue marks a creation time not yet assigned.
        /// </summary>
        private System.DateTime createdAt = System.DateTime.MinValue;
        /// <summary>
        /// Defaults to the null character '\0' until assigned.
        /// </summary>
        private char flag;
        /// <summary>
        /// A string, unlike the long USID, so comparing them needs a conversion by the caller.
        /// </summary>
        private string adminUsId = string.Empty;

        public long USID
        {
            get { return usId; }
            set { usId = value; }
        }

        public string FirstName
        {
            get { return firstName; }
            set { firstName = value; }
        }

        public string LastName
        {
            get { return lastName; }
            set { lastName = value; }
        }

        public string LoginId
        {
            get { return loginId; }
            set { loginId = value; }
        }

        public string BackOfficeId
        {
            get { return backOfficeId; }
            set { backOfficeId = value; }
        }

        public string Status
        {
            get { return status; }
            set { status = value; }
        }

        public string Type
        {
            get { return type; }
            set { type = value; }
        }

        public System.DateTime CreatedAt
        {
            get { return createdAt; }
            set { createdAt = value; }
        }

        public char Flag
        {
            get { return flag; }
            set { flag = value; }
        }

        public string AdminUsId
        {
            get { return adminUsId; }
            set { adminUsId = value; }
        }
    }
}
