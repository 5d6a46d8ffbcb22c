namespace CommonFrontEnd.Model.Profiling
{
    /// <summary>
    /// One client of the client master, as the client profiling screen shows it.
    /// </summary>
    public class ClientProfilingModel : CommonFrontEnd.ViewModel.BaseViewModel
    {
        public string ShortClientId { get; set; }

        public string CompleteClientId { get; set; }

        public string LoginId { get; set; }

        public string FirstName { get; set; }

        public string LastName { get; set; }

        public string ClientType { get; set; }

        public string ClientStatus { get; set; }

        public string MobileNumber { get; set; }

        public string EmailID { get; set; }

        public string CPCodeDerivative { get; set; }

        public string CPCodeCurrency { get; set; }

        public string CPCodeEquity { get; set; }

        public string CPCodeCommodity { get; set; }

        public string CPCodeEGR { get; set; }

        /// <summary>The id the client is typed under on the order screens.</summary>
        public string FullLoginId => ShortClientId;

        public string ClientCode => ShortClientId;

        /// <summary>The code the client is listed under (its short id).</summary>
        public string Code => ShortClientId;

        /// <summary>Whether the client is one of the admin's clients (MST_ADMIN), whose status and rights the order checks read.</summary>
        public bool isAdminClient { get; set; }

        public string ClientId => ShortClientId;

        /// <summary>The client's status code, 1 when active; a status that is no number counts as active.</summary>
        public int Status => int.TryParse(ClientStatus, out int status) ? status : 1;

        /// <summary>The key the client list is offered in.</summary>
        public string BOpenLongmaxqty => ShortClientId;
    }
}
