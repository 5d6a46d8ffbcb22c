/*
 * Carries one back-office client master record as plain auto-properties; none of their setters
 * calls NotifyPropertyChanged, so a view bound to it is not told of later edits.
 */
namespace CommonFrontEnd.Model.Profiling
{
    /// <summary>
    /// One client of the back-office client master.
    /// </summary>
    public class BowClientProfilingModel : CommonFrontEnd.ViewModel.BaseViewModel
    {
        /// <summary>
        /// USID is the only numeric id; every other id here is a string.
        /// </summary>
        public long USID { get; set; }

        public string FirstName { get; set; }

        public string LastName { get; set; }

        public string FullLoginId { get; set; }

        public string LoginId { get; set; }

        public string BackOfficeId { get; set; }

        public string Status { get; set; }

        public string Type { get; set; }

        public string CreatedAt { get; set; }

        public string AdminUsId { get; set; }

        public string CompleteClientId { get; set; }

        public string ShortClientId { get; set; }

        public string Flag { get; set; }

        public string ClientID { get; set; }

        /// <summary>
        /// ClientId, CompleteClientID and StatusCode have no setters; each reads back ClientID,
        /// CompleteClientId or Status, so setting those sets both spellings.
        /// </summary>
        public string ClientId => ClientID;

        public string CompleteClientID => CompleteClientId;

        public string StatusCode => Status;

        public bool IsBlocked { get; set; }

        public bool IsODINCertified { get; set; }

        /// <summary>The client's BOW flag.</summary>
        public string BOW { get; set; }
    }
}
